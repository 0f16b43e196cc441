' Clears the shared state of the slope model, keeps an ascending list of divider x values, and
' answers geometric questions about the layer vertices held in gp_xistra and gp_yistra. The
' routines take their data from module-level gp_ arrays rather than parameters. AggiungiPaletto
' reads gp_numpal and the stored x values, so SvuotaPaletti must run before a new set of dividers
' is added, or new points are compared against stale entries. ControllaOrientamentoProfilo only
' warns about the profile direction. CalcolaPuntiSuperficiGener derives the extra surfaces from
' surface 0.
Imports OmniaIS

Partial Public Module ModuleStrati
    ''' <summary>
    ''' Resets the shared arrays to their empty state. The loop bounds set the minimum sizes the gp_
    ''' arrays must have: 502 entries on the outer index and 11, 6, 51 or 31 on the inner ones.
    ''' Shrinking a declaration without changing these bounds raises an IndexOutOfRangeException.
    ''' </summary>
    Public Sub SvuotaPaletti()
        Dim i As Integer, ii As Integer, ip As Integer
        'paletti
        gp_numpal = 0
        For i = 0 To 501
            gp_xpalet(i) = 0.0
            gp_ypalet(i) = 0.0
            gp_ysupal(i) = 0.0
        Next i
        'poligoni
        For i = 0 To 501
            gp_npolig(i) = 0
            For ip = 0 To 10
                gp_nverpol(i, ip) = 0
                For ii = 0 To 5
                    gp_xverpol(i, ip, ii) = 0.0
                    gp_yverpol(i, ip, ii) = 0.0
                Next
                gp_areapol(i, ip) = 0.0
                gp_barxpol(i, ip) = 0.0
                gp_barypol(i, ip) = 0.0
                ' gp_punterpol is the only polygon field reset to -1 rather than 0, so a cleared
                ' entry stays distinct from the value 0.
                gp_punterpol(i, ip) = -1
                gp_bagnatpol(i, ip) = False
            Next
        Next
        ' strati
        For i = 0 To 501
            gp_largst(i) = 0.0
            gp_lungst(i) = 0.0
            gp_alfast(i) = 0.0
            gp_pesstr(i) = 0.0
            gp_barxstr(i) = 0.0
            gp_barystr(i) = 0.0
            gp_coespol(i) = 0.0
            gp_attrpol(i) = 0.0
        Next
        'superf
        gp_ragcsup = 0.0
        gp_cenxsup = 0.0
        gp_cenysup = 0.0
        gp_barxsup = 0.0
        gp_barysup = 0.0
        gp_pesosup = 0.0
        'sismica
        For i = 0 To 501
            gp_qy_u(i) = 0.0
            gp_qy_h2o(i) = 0.0
        Next
        '
        For i = 0 To 501
            For ip = 0 To 50
                ' These load arrays take the inner index first, as (ip, i), while the polygon
                ' arrays above take (i, ip).
                gp_qx_car(ip, i) = 0.0
                gp_qy_car(ip, i) = 0.0
                gp_m_car(ip, i) = 0.0
            Next
            gp_qx_c(i) = 0.0
            gp_qy_c(i) = 0.0
            gp_m_c(i) = 0.0
        Next
        '
        For i = 0 To 501
            For ip = 0 To 50
                gp_qy_mur(ip, i) = 0.0
            Next
            gp_qy_m(i) = 0.0
        Next
        For i = 0 To 501
            For ip = 0 To 50
                gp_tirper(ip, i) = 0.0
                gp_tirtet(ip, i) = 0.0
                gp_tirxint(ip, i) = 0.0
                gp_tiryint(ip, i) = 0.0
            Next
        Next
        '
        For i = 0 To 501
            For ip = 0 To 50
                For ii = 0 To 30
                    ' These three-dimensional arrays also keep the 0 to 501 index last.
                    gp_terapp(ii, ip, i) = 0.0
                    gp_terlint(ii, ip, i) = 0.0
                    gp_teryint(ii, ip, i) = 0.0
                Next
            Next
        Next
        '
        For i = 0 To 501
            For ip = 0 To 50
                gp_palapp(ip, i) = 0.0
                gp_palalt(ip, i) = 0.0
                gp_palyint(ip, i) = 0.0
            Next
        Next
        '----------------------forze interstriziali
        For i = 0 To 501
            gp_n_fe(i) = 0.0
            gp_t_fe(i) = 0.0
            gp_n_bs(i) = 0.0
            gp_t_bs(i) = 0.0
            gp_e_bs(i) = 0.0
            gp_n_js(i) = 0.0
            gp_t_js(i) = 0.0
            gp_e_js(i) = 0.0
            gp_n_jc(i) = 0.0
            gp_t_jc(i) = 0.0
            gp_e_jc(i) = 0.0
            gp_x_jc(i) = 0.0
            gp_n_mp(i) = 0.0
            gp_t_mp(i) = 0.0
            gp_e_mp(i) = 0.0
            gp_x_mp(i) = 0.0
            gp_n_sp(i) = 0.0
            gp_t_sp(i) = 0.0
            gp_e_sp(i) = 0.0
            gp_x_sp(i) = 0.0
            gp_n_sa(i) = 0.0
            gp_t_sa(i) = 0.0
            gp_e_sa(i) = 0.0
            gp_x_sa(i) = 0.0
        Next
    End Sub
    '----------------------------------------------------------------
    'aggiunge un vertice nell'elenco dei palettti
    Public Sub AggiungiPaletto(ByVal xp As Double, ByVal yp As Double, ByVal haprec As Boolean)
        Dim ip As Integer
        Dim ipos As Integer, ipr As Integer

        ' A new x within 0.001 of an existing divider is a duplicate. Without haprec it is
        ' dropped. With haprec both the stored x and y are replaced.
        For ip = 0 To gp_numpal - 1
            If (Math.Abs(xp - gp_xpalet(ip)) < 0.001) Then
                If Not haprec Then
                    Return
                Else
                    gp_xpalet(ip) = xp
                    gp_ypalet(ip) = yp
                    Return
                End If
            End If
        Next
        ' ipos becomes the first slot whose x exceeds xp, so the list stays ascending provided it
        ' was already ascending. When no stored x is larger, the new divider is appended at
        ' gp_numpal.
        ipos = -1
        For ip = 0 To gp_numpal - 1
            If gp_xpalet(ip) > xp Then
                ipos = ip
                Exit For
            End If
        Next
        If ipos = -1 Then
            ipos = gp_numpal
        End If
        gp_numpal += 1
        ' Entries from ipos upward shift one slot right, walking from the end so none is
        ' overwritten before it is copied. Example: with x = 0, 5, 10 and xp = 7, ipos is 2 and
        ' the count becomes 4. Slot 3 takes 10 and slot 2 receives 7, giving 0, 5, 7, 10.
        For ipr = gp_numpal - 1 To ipos + 1 Step -1
            gp_xpalet(ipr) = gp_xpalet(ipr - 1)
            gp_ypalet(ipr) = gp_ypalet(ipr - 1)
        Next ipr
        gp_xpalet(ipos) = xp
        gp_ypalet(ipos) = yp
    End Sub
    '---------------------------------------------------------------
    Public Function BordoSinistro() As G2dPunto
        ' The result takes x from CalcolaMinX and y from the highest vertex of any layer lying
        ' exactly at that x. The comparison is exact, so with no layers, or no vertex whose x
        ' equals minx bit for bit, y stays negative infinity.
        Dim [is], iv As Integer
        Dim minx As Double
        Dim PtoBordoSin As G2dPunto
        Dim ycalc As Double

        minx = CalcolaMinX()

        ycalc = Double.NegativeInfinity
        For [is] = 0 To gp_numstra - 1
            For iv = 0 To gp_punstr([is]) - 1
                If gp_xistra(iv, [is]) = minx Then
                    If gp_yistra(iv, [is]) > ycalc Then
                        ycalc = gp_yistra(iv, [is])
                    End If
                End If
            Next iv
        Next [is]
        PtoBordoSin = New G2dPunto(minx, ycalc)
        Return PtoBordoSin
    End Function
    '---------------------------------------------------------------
    Public Function BordoDestro() As G2dPunto
        ' This mirrors BordoSinistro on the right side, using CalcolaMaxX and the highest vertex
        ' at that exact x.
        Dim [is], iv As Integer
        Dim maxx As Double
        Dim PtoBordoDx As G2dPunto
        Dim ycalc As Double

        maxx = CalcolaMaxX()

        ycalc = Double.NegativeInfinity
        For [is] = 0 To gp_numstra - 1
            For iv = 0 To gp_punstr([is]) - 1
                If gp_xistra(iv, [is]) = maxx Then
                    If gp_yistra(iv, [is]) > ycalc Then
                        ycalc = gp_yistra(iv, [is])
                    End If
                End If
            Next iv
        Next [is]
        PtoBordoDx = New G2dPunto(maxx, ycalc)
        Return PtoBordoDx
    End Function
    '----------------------------------------------------------------
    'determina se un punto è interno al poligono
    'che rappresenta la geometria di uno strato
    Public Function PuntoEntroStrato(ByVal p As G2dPunto, ByVal istr As Integer, ByVal tollf As Double) As Boolean
        Dim iv As Integer
        Dim pgeom As G2dPoligono

        'strati vuoti
        If (gp_punstr(istr) <= 0) Then
            Return False
        End If

        ' The polygon built from the layer's vertices gives the strict inside test; only when that
        ' fails is the tolerance band tried.
        pgeom = CreaPoligonoDelloStrato(istr)

        If pgeom.Contiene(p) Then
            Return True
        End If

        ' A tollf of zero or less disables the band; otherwise the point also counts when it lies
        ' within tollf of any edge. DistanzaPuntoSegmento2 is treated as a squared distance, hence
        ' the square root before the comparison.
        If tollf > 0.0 Then
            For iv = 0 To pgeom.NumVertici - 1
                If Math.Sqrt(G2d.DistanzaPuntoSegmento2(p, pgeom.Vertice(iv), pgeom.Vertice(iv + 1))) < tollf Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function
    '-----------------------------------------------------------
    'dice se il punto è entro gli strati
    Public Function PuntoEntroStrati(ByVal px As Double, ByVal py As Double) As Boolean
        Dim [is], iv As Integer
        Dim ymin, ymax, ycalc, minx, maxx As Double
        Dim flmax, flmin As Boolean

        ' The bounding box from CalcolaLimiti rejects far points cheaply; ymin and ymax are then
        ' reused for the vertical span at px.
        CalcolaLimiti(minx, ymin, maxx, ymax)

        If px > maxx Or px < minx Or py > ymax Or py < ymin Then
            Return False
        End If

        flmax = False
        flmin = False
        ymax = Double.NegativeInfinity
        ymin = Double.PositiveInfinity

        ' Each layer edge whose x span contains px gives the y of its line at px, and the highest
        ' and lowest of these are kept; the closing edge from the last vertex back to vertex 0 is
        ' included. The span test is open at one end and closed at the other, so a vertical edge
        ' never qualifies and its zero x difference is never divided by.
        For [is] = 0 To gp_numstra - 1
            For iv = 0 To gp_punstr([is]) - 1
                If iv < gp_punstr([is]) - 1 Then
                    If (px > gp_xistra(iv, [is]) And px <= gp_xistra(iv + 1, [is])) Or
                        (px < gp_xistra(iv, [is]) And px >= gp_xistra(iv + 1, [is])) Then
                        ' The three branches evaluate the same straight line, y0 + (px - x0)(y1 -
                        ' y0)/(x1 - x0). Example: edge (0,10)-(10,0) with px = 4 gives 10 -
                        ' 4*10/10 = 6.
                        If gp_yistra(iv, [is]) > gp_yistra(iv + 1, [is]) Then
                            'equazione retta
                            ycalc = gp_yistra(iv, [is]) - ((px - gp_xistra(iv, [is])) * (gp_yistra(iv, [is]) - gp_yistra(iv + 1, [is])) / (gp_xistra(iv + 1, [is]) - gp_xistra(iv, [is])))
                        ElseIf gp_yistra(iv, [is]) < gp_yistra(iv + 1, [is]) Then
                            ycalc = gp_yistra(iv + 1, [is]) - (gp_xistra(iv + 1, [is]) - px) * (gp_yistra(iv + 1, [is]) - gp_yistra(iv, [is])) / (gp_xistra(iv + 1, [is]) - gp_xistra(iv, [is]))
                        ElseIf gp_yistra(iv, [is]) = gp_yistra(iv + 1, [is]) Then
                            ycalc = gp_yistra(iv, [is])
                        End If
                        If ycalc > ymax Then
                            ymax = ycalc
                            flmax = True
                        End If
                        If ycalc < ymin Then
                            ymin = ycalc
                            flmin = True
                        End If
                    End If
                Else
                    If (px < gp_xistra(iv, [is]) And px >= gp_xistra(0, [is])) Or
                    (px > gp_xistra(iv, [is]) And px <= gp_xistra(0, [is])) Then
                        If gp_yistra(iv, [is]) > gp_yistra(0, [is]) Then
                            'eq. retta
                            ycalc = gp_yistra(iv, [is]) - (px - gp_xistra(iv, [is])) * (gp_yistra(iv, [is]) - gp_yistra(0, [is])) / (gp_xistra(0, [is]) - gp_xistra(iv, [is]))
                        ElseIf gp_yistra(iv, [is]) < gp_yistra(0, [is]) Then
                            ycalc = gp_yistra(0, [is]) - (gp_xistra(0, [is]) - px) * (gp_yistra(0, [is]) - gp_yistra(iv, [is])) / (gp_xistra(0, [is]) - gp_xistra(iv, [is]))
                        ElseIf gp_yistra(iv, [is]) = gp_yistra(0, [is]) Then
                            ycalc = gp_yistra(iv, [is])
                        End If
                        If ycalc > ymax Then
                            ymax = ycalc
                            flmax = True
                        End If
                        If ycalc < ymin Then
                            ymin = ycalc
                            flmin = True
                        End If
                    End If
                End If
            Next iv

        Next [is]
        ' If no edge spans px, the flags stay false and the point is reported outside.
        If Not flmax Or Not flmin Then
            'modifica per estensione
            Return False
        End If
        ' Only the overall lowest and highest edges at px are compared, so any py between them
        ' counts as inside, including gaps between separate layers.
        If ymax < py Or ymin > py Then
            Return False
        End If
        Return True
    End Function
    '-------------------------------------------------------------------
    Public Sub ControllaOrientamentoProfilo()
        ' Warns, without changing any data, when the upper boundary from TrovaLimiteSuperiore
        ' rises from left to right.
        Dim i, ii As Integer, cont As Integer
        Dim limsup As G2dInsPunti

        cont = 0
        limsup = TrovaLimiteSuperiore(True, True)
        ' The loops count pairs where a point left of another is also lower. i runs up to the
        ' next-to-last point and ii from 2 to the next-to-last, so the last point is never
        ' compared, and points with y exactly 0 are skipped. More than two rising pairs trigger
        ' the message; for example, y values 5, 4, 6, 7, 1 give four pairs.
        For i = 0 To limsup.Numero - 1
            If i = limsup.Numero - 1 Then Exit For
            For ii = 2 To limsup.Numero - 1
                If ii = limsup.Numero - 1 Then Exit For
                If limsup.Punto(i).x < limsup.Punto(ii).x Then
                    If limsup.Punto(i).y <> 0 And limsup.Punto(ii).y <> 0 And limsup.Punto(i).y < limsup.Punto(ii).y Then
                        cont = cont + 1
                    End If
                End If
            Next ii
        Next i
        If cont > 2 Then
            MessageBox.Show("Il profilo deve decrescere da sinistra a destra." & vbCrLf & "Controllare di avere impostato correttamente il pendio." & vbCrLf & "Il verso sbagliato può inficiare il calcolo.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    '--------------------------------------------------------------
    ' il numero dei punti superficie generalizzati è uguale per tutte le superfici
    ' lo memorizzo in gp_numpunt(0)
    Public Sub CalcolaPuntiSuperficiGener()
        ' Surfaces 1 onward are built from surface 0, each shifted by gp_trasla times its index,
        ' so the offset grows linearly: with gp_trasla 0.5, surface 3 moves by 1.5.
        Dim [is], ip As Integer

        For [is] = 0 To gp_nsuper - 1
            If [is] = 0 Then
                Continue For
            End If
            ' Copying the count from the previous surface makes every surface's count equal to
            ' gp_numpunt(0).
            gp_numpunt([is]) = gp_numpunt([is] - 1)
            For ip = 0 To gp_numpunt([is]) - 1
                ' With gp_altbas 0 points move up or right, and with 1 down or left; any other
                ' value writes no coordinates. A point shifts horizontally only when it sits on
                ' vertical segments: the first point when the first segment is vertical, and later
                ' points when both neighbouring segments are vertical. Otherwise the point shifts
                ' vertically.
                If gp_altbas = 0 Then
                    If ip = 0 Then
                        If gp_xspunto(ip, 0) <> gp_xspunto(ip + 1, 0) Then
                            gp_xspunto(ip, [is]) = gp_xspunto(ip, 0)
                            gp_yspunto(ip, [is]) = gp_yspunto(ip, 0) + gp_trasla * [is]
                        Else
                            gp_xspunto(ip, [is]) = gp_xspunto(ip, 0) + gp_trasla * [is]
                            gp_yspunto(ip, [is]) = gp_yspunto(ip, 0)
                        End If
                    Else
                        If gp_xspunto(ip, 0) <> gp_xspunto(ip + 1, 0) Or gp_xspunto(ip - 1, 0) <> gp_xspunto(ip, 0) Then
                            gp_xspunto(ip, [is]) = gp_xspunto(ip, 0)
                            gp_yspunto(ip, [is]) = gp_yspunto(ip, 0) + gp_trasla * [is]
                        Else
                            gp_xspunto(ip, [is]) = gp_xspunto(ip, 0) + gp_trasla * [is]
                            gp_yspunto(ip, [is]) = gp_yspunto(ip, 0)
                        End If
                    End If
                ElseIf gp_altbas = 1 Then
                    If ip = 0 Then
                        If gp_xspunto(ip, 0) <> gp_xspunto(ip + 1, 0) Then
                            gp_xspunto(ip, [is]) = gp_xspunto(ip, 0)
                            gp_yspunto(ip, [is]) = gp_yspunto(ip, 0) - gp_trasla * [is]
                        Else
                            gp_xspunto(ip, [is]) = gp_xspunto(ip, 0) - gp_trasla * [is]
                            gp_yspunto(ip, [is]) = gp_yspunto(ip, 0)
                        End If
                    Else
                        If gp_xspunto(ip, 0) <> gp_xspunto(ip + 1, 0) Or gp_xspunto(ip - 1, 0) <> gp_xspunto(ip, 0) Then
                            gp_xspunto(ip, [is]) = gp_xspunto(ip, 0)
                            gp_yspunto(ip, [is]) = gp_yspunto(ip, 0) - gp_trasla * [is]
                        Else
                            gp_xspunto(ip, [is]) = gp_xspunto(ip, 0) - gp_trasla * [is]
                            gp_yspunto(ip, [is]) = gp_yspunto(ip, 0)
                        End If
                    End If
                End If
            Next ip
        Next [is]
    End Sub
End Module
