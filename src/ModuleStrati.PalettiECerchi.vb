Option Strict Off
Option Explicit On


Imports OmniaIS.OIS_ModStringa
Imports OmniaIS.OIS_ModFileIni
Imports OmniaIS
Imports IS_OmniaISCond03


Partial Public Module ModuleStrati

    '
    ' ---------------------------- SUBROUTINES BASILARI DI STRATO
    '
    '


    Public Function TrovaYSuperficie(ByVal xp As Double, ByVal isup As Integer, ByVal icen As Integer) As Double

        Dim ysup As Double
        Dim radBasePol As Double

        ysup = Double.NaN
        ' This is r^2 - (xp - xc)^2. A negative value means xp lies outside the circle's
        ' horizontal span, and the result stays NaN.
        radBasePol = -xp ^ 2 + 2 * xp * gp_xcentro(icen) - gp_xcentro(icen) ^ 2 + gp_ragsup(isup, icen) ^ 2
        If radBasePol >= 0 Then
            ' Only the lower branch of the circle is returned. Example: centre (0,10), r=5, xp=3
            ' gives 25-9=16 and ysup=10-4=6.
            ysup = gp_ycentro(icen) - Math.Sqrt(radBasePol)
        End If

        TrovaYSuperficie = ysup

    End Function

    ' ritorna numero di punti coincidenti col palettone
    Public Function PuntiPalettoStrato(ByVal ipal As Integer, ByVal istrato As Integer, ByRef ymin As Double, ByRef ymax As Double) As Integer

        Dim ipun As Integer
        Dim pt1 As OmniaIS.G2dPunto
        Dim pt2 As OmniaIS.G2dPunto

        Dim x0 As Double
        Dim y0 As Double
        Dim yint As Double
        Dim sup_inf As Boolean
        Dim sup_inf1 As Boolean

        sup_inf = False ' nessun valore estratto
        sup_inf1 = False

        x0 = gp_xpalet(ipal)
        y0 = gp_ypalet(ipal)

        For ipun = 0 To gp_punstr(istrato) - 1

            pt1 = CreaPuntoDelloStrato(istrato, ipun)
            pt2 = CreaPuntoDelloStrato(istrato, ipun + 1)

            ' primo vertice
            If Math.Abs(pt1.x - x0) <= 0.000001 Then
                If sup_inf Then
                    If ymin > pt1.y Then ymin = pt1.y
                Else
                    ymin = pt1.y
                    sup_inf = True
                End If
                If sup_inf1 Then
                    If ymax < pt1.y Then ymax = pt1.y
                Else
                    ymax = pt1.y
                    sup_inf1 = True
                End If
                ' secondo vertice
            ElseIf Math.Abs(pt2.x - x0) <= 0.000001 Then
                If sup_inf Then
                    If ymin > pt2.y Then ymin = pt2.y
                Else
                    ymin = pt2.y
                    sup_inf = True
                End If
                If sup_inf1 Then
                    If ymax < pt2.y Then ymax = pt2.y
                Else
                    ymax = pt2.y
                    sup_inf1 = True
                End If
                ' ricerca intersezione
            ElseIf (pt1.x < x0 And x0 < pt2.x) Or (pt1.x > x0 And x0 > pt2.x) Then
                yint = pt1.y + (x0 - pt1.x) * (pt2.y - pt1.y) / (pt2.x - pt1.x)
                ' On a horizontal segment the exact y is used instead of the interpolated one, so
                ' no rounding creeps in.
                If pt1.y = pt2.y Then yint = pt1.y
                If sup_inf Then
                    If ymin > yint Then ymin = yint
                Else
                    ymin = yint
                    sup_inf = True
                End If
                If sup_inf1 Then
                    If ymax < yint Then ymax = yint
                Else
                    ymax = yint
                    sup_inf1 = True
                End If
            End If

        Next ipun

        ' controllo che il palettone non sia sotto la falda superiore
        If sup_inf1 Then
            ' If the highest crossing lies below y0, the layer does not reach the pile and no
            ' points are reported.
            If ymax < y0 - 0.000001 Then Return 0
        End If

        ' controlli definitivo
        If sup_inf Then
            ' The span is clipped so it never starts below y0. The returned interval is
            ' [max(ymin,y0), ymax].
            If ymin < y0 Then ymin = y0
        End If

        ' sup_inf and sup_inf1 are always set together. The result is 1 for a single touching
        ' point within 1e-6, and 2 for a real span. On 0 the ByRef values may hold partial
        ' results.
        If sup_inf1 And sup_inf Then
            If ymax - ymin < 0.000001 Then
                Return 1
            Else
                Return 2 ' palettone dentro lo strato
            End If
        Else
            Return 0  ' nessuna intersezione
        End If

    End Function

    ' ritorna numero di punti coincidenti col palettone
    Public Function PuntiPalettoFalda(ByVal ipal As Integer, ByRef ymin As Double, ByRef ymax As Double) As Integer

        Dim ipun As Integer
        Dim pt1 As OmniaIS.G2dPunto
        Dim pt2 As OmniaIS.G2dPunto
        Dim x0 As Double
        Dim y0 As Double
        Dim yint As Double
        Dim sup_inf As Boolean
        Dim sup_inf1 As Boolean

        sup_inf = False ' nessun valore estratto
        sup_inf1 = False

        x0 = gp_xpalet(ipal)
        y0 = gp_ypalet(ipal)

        ' With no water table points the loop is skipped and the result is 0.
        For ipun = 0 To gp_npfalda - 1

            pt1 = New G2dPunto(gp_xfalda(ipun), gp_yfalda(ipun))
            ' The water table is treated as closed: the last vertex joins back to vertex 0.
            If ipun < gp_npfalda - 1 Then
                pt2 = New G2dPunto(gp_xfalda(ipun + 1), gp_yfalda(ipun + 1))
            Else
                pt2 = New G2dPunto(gp_xfalda(0), gp_yfalda(0))
            End If

            ' primo vertice
            If Math.Abs(pt1.x - x0) <= 0.000001 Then
                If sup_inf Then
                    If ymin > pt1.y Then ymin = pt1.y
                Else
                    ymin = pt1.y
                    sup_inf = True
                End If
                If sup_inf1 Then
                    If ymax < pt1.y Then ymax = pt1.y
                Else
                    ymax = pt1.y
                    sup_inf1 = True
                End If
                ' secondo vertice
            ElseIf Math.Abs(pt2.x - x0) <= 0.000001 Then
                If sup_inf Then
                    If ymin > pt2.y Then ymin = pt2.y
                Else
                    ymin = pt2.y
                    sup_inf = True
                End If
                If sup_inf1 Then
                    If ymax < pt2.y Then ymax = pt2.y
                Else
                    ymax = pt2.y
                    sup_inf1 = True
                End If
                ' ricerca intersezione
            ElseIf (pt1.x < x0 And x0 < pt2.x) Or (pt1.x > x0 And x0 > pt2.x) Then
                yint = pt1.y + (x0 - pt1.x) * (pt2.y - pt1.y) / (pt2.x - pt1.x)
                If sup_inf Then
                    If ymin > yint Then ymin = yint
                Else
                    ymin = yint
                    sup_inf = True
                End If
                If sup_inf1 Then
                    If ymax < yint Then ymax = yint
                Else
                    ymax = yint
                    sup_inf1 = True
                End If
            End If

        Next ipun

        ' controllo che il palettone non sia sotto la falda superiore
        If sup_inf1 Then
            If ymax < y0 - 0.000001 Then Return 0
        End If

        ' controlli definitivo
        If sup_inf Then
            If ymin < y0 Then ymin = y0
        End If

        If sup_inf1 And sup_inf Then
            If ymax - ymin < 0.000001 Then
                Return 1
            Else
                Return 2 ' palettone dentro lo strato
            End If
        Else
            Return 0  ' nessuna intersezione
        End If


    End Function


    ' ritorna VERO se il punto e' dentro la superficie freatica
    Public Function PuntoEntroFalda(ByVal p As OmniaIS.G2dPunto, ByVal tollf As Double) As Boolean

        Dim pfal As OmniaIS.G2dPoligono
        Dim iv As Integer
        Dim dis As Double

        If gp_npfalda <= 0 Then Return False

        pfal = CreaPoligonoDellaFalda()

        If pfal.Contiene(p) Then Return True

        ' cerca la distanza dal bordo se richiesta tolleranza...
        If tollf > 0 Then
            For iv = 0 To pfal.NumVertici - 1
                dis = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoSegmento2(p, pfal.Vertice(iv), pfal.Vertice(iv + 1)))
                If dis < tollf Then Return True
            Next iv

        End If

        Return False

    End Function

    '
    ' ----------------------
    '

    Public Sub ScambiaPoligonoStriscia(ByVal istr As Integer, ByVal ipol0 As Integer, ByVal ipol1 As Integer)

        Dim iv As Integer
        Dim ivmax As Integer
        Dim swp As Double
        Dim swp1 As Integer
        Dim swp2 As Boolean

        swp1 = gp_nverpol(istr, ipol0)
        gp_nverpol(istr, ipol0) = gp_nverpol(istr, ipol1)
        gp_nverpol(istr, ipol1) = swp1

        ' The counts are already swapped here, but the maximum of the two is the same either way.
        ' The loop runs to ivmax inclusive, so the entry at index count is moved as well.
        ivmax = Math.Max(gp_nverpol(istr, ipol0), gp_nverpol(istr, ipol1))
        For iv = 0 To ivmax
            swp = gp_xverpol(istr, ipol0, iv)
            gp_xverpol(istr, ipol0, iv) = gp_xverpol(istr, ipol1, iv)
            gp_xverpol(istr, ipol1, iv) = swp
            swp = gp_yverpol(istr, ipol0, iv)
            gp_yverpol(istr, ipol0, iv) = gp_yverpol(istr, ipol1, iv)
            gp_yverpol(istr, ipol1, iv) = swp
        Next iv


        ' Area, barycentre, pointer and wet flag move with the vertices so that every per-polygon
        ' array stays aligned to the same index.
        swp = gp_areapol(istr, ipol0)
        gp_areapol(istr, ipol0) = gp_areapol(istr, ipol1)
        gp_areapol(istr, ipol1) = swp

        swp = gp_barxpol(istr, ipol0)
        gp_barxpol(istr, ipol0) = gp_barxpol(istr, ipol1)
        gp_barxpol(istr, ipol1) = swp
        swp = gp_barypol(istr, ipol0)
        gp_barypol(istr, ipol0) = gp_barypol(istr, ipol1)
        gp_barypol(istr, ipol1) = swp
        swp1 = gp_punterpol(istr, ipol0)
        gp_punterpol(istr, ipol0) = gp_punterpol(istr, ipol1)
        gp_punterpol(istr, ipol1) = swp1

        swp2 = gp_bagnatpol(istr, ipol0)
        gp_bagnatpol(istr, ipol0) = gp_bagnatpol(istr, ipol1)
        gp_bagnatpol(istr, ipol1) = swp2

    End Sub

    Public Sub PuntiCerchi(ByVal icen As Integer)

        Dim toll As Double
        Dim raspun As Double
        Dim ntentativi As Integer
        Dim isup As Integer
        Dim _int As Boolean
        Dim pmin As OmniaIS.G2dPunto = Nothing
        Dim pmed As OmniaIS.G2dPunto = Nothing
        Dim pmax As OmniaIS.G2dPunto = Nothing
        Dim area As Double = 0

        ' When gp_tiprag is neither 0 nor 1, ntentativi keeps its default 0 and one circle is
        ' tried.
        If gp_tiprag = 0 Or gp_supcir = SuperficiCircolari.perunpunto Then
            ntentativi = 0
        ElseIf gp_tiprag = 1 Then
            ntentativi = gp_ragninc
        End If

        isup = 0

        If gp_supcir = SuperficiCircolari.generica Or gp_supcir = SuperficiCircolari.limitata Or gp_supcir = SuperficiCircolari.perunpunto Or gp_supcir = SuperficiCircolari.soprasegmento Then

            For i As Integer = 0 To ntentativi

                Dim pt0 As New OmniaIS.G2dPunto(gp_xcentro(icen), gp_ycentro(icen))

                If gp_supcir = SuperficiCircolari.generica Or gp_supcir = SuperficiCircolari.limitata Or gp_supcir = SuperficiCircolari.soprasegmento Then
                    ' Radii grow linearly. Example: gp_raggio=10, gp_raginc=2, gp_ragninc=3 gives
                    ' 10, 12, 14 and 16.
                    raspun = gp_raggio + i * gp_raginc
                ElseIf gp_supcir = SuperficiCircolari.perunpunto Then
                    Dim pt1 As New OmniaIS.G2dPunto(gp_x1punt, gp_y1punt)
                    raspun = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(pt0, pt1))
                End If
                ' The search window around the centre spans twice the radius in x and in y.
                toll = 2 * raspun    ' scarto dal centro in x e in y
                _int = CalcolaSuperficieCirc(pt0, toll, pmin, pmed, pmax, area)

                ' isup advances only for accepted circles, so accepted surfaces stay packed from
                ' index 0. A rejected circle's data is left at slot isup and is overwritten by the
                ' next accepted one or lies beyond gp_numsup.
                If _int Then
                    gp_xpmin(isup, icen) = pmin.x
                    gp_ypmin(isup, icen) = pmin.y
                    gp_xpmed(isup, icen) = pmed.x
                    gp_ypmed(isup, icen) = pmed.y
                    gp_xpmax(isup, icen) = pmax.x
                    gp_ypmax(isup, icen) = pmax.y
                    gp_ragsup(isup, icen) = raspun
                    gp_areasup(isup, icen) = area

                    If gp_supcir = SuperficiCircolari.limitata Then
                        ' scarta cerchi fuori i limiti x
                        If gp_xpmin(isup, icen) > gp_x1punt And gp_xpmax(isup, icen) < gp_x2punt Then
                            isup = isup + 1
                        End If
                    ElseIf gp_supcir = SuperficiCircolari.generica Or _
                        gp_supcir = SuperficiCircolari.perunpunto Or _
                        gp_supcir = SuperficiCircolari.soprasegmento Then
                        isup = isup + 1
                    End If

                End If

            Next

        ElseIf gp_supcir = SuperficiCircolari.perduepunti Then

            ' The radius is read from gp_ragsup(0, icen), so it must be set before this call. If
            ' the circle does not cut, gp_numsup is left as it was.
            raspun = gp_ragsup(0, icen)

            toll = 2 * raspun    ' scarto dal centro in x e in y
            isup = 0

            Dim pt0 As New OmniaIS.G2dPunto(gp_xcentro(icen), gp_ycentro(icen))
            _int = CalcolaSuperficieCirc(pt0, toll, pmin, pmed, pmax, area)

            If _int Then
                gp_xpmin(0, icen) = pmin.x
                gp_ypmin(0, icen) = pmin.y
                gp_xpmed(0, icen) = pmed.x
                gp_ypmed(0, icen) = pmed.y
                gp_xpmax(0, icen) = pmax.x
                gp_ypmax(0, icen) = pmax.y
                gp_numsup(icen) = 1
                gp_areasup(0, icen) = area
            End If

        ElseIf gp_supcir = SuperficiCircolari.tgsegmento Then

            Dim pc As New OmniaIS.G2dPunto(gp_xcentro(icen), gp_ycentro(icen))

            ' gp_segnum points give gp_segnum-1 segments.
            For i As Integer = 0 To gp_segnum - 2

                Dim pg As New OmniaIS.G2dPunto(gp_segmex(i), gp_segmey(i))
                Dim ph As New OmniaIS.G2dPunto(gp_segmex(i + 1), gp_segmey(i + 1))
                Dim pp As OmniaIS.G2dPunto
                If OmniaIS.G2d.ProiettaPuntoSuSegmento(pg, ph, pc, pp) Then

                    ' The radius is the centre's distance to its projection on the segment, which
                    ' makes the circle tangent to it. Segments where the projection fails are
                    ' skipped.
                    raspun = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(pc, pp))

                    toll = 2 * raspun    ' scarto dal centro in x e in y
                    _int = CalcolaSuperficieCirc(pc, toll, pmin, pmed, pmax, area)

                    If _int Then
                        gp_xpmin(isup, icen) = pmin.x
                        gp_ypmin(isup, icen) = pmin.y
                        gp_xpmed(isup, icen) = pmed.x
                        gp_ypmed(isup, icen) = pmed.y
                        gp_xpmax(isup, icen) = pmax.x
                        gp_ypmax(isup, icen) = pmax.y
                        gp_ragsup(isup, icen) = raspun
                        gp_areasup(isup, icen) = area
                        isup = isup + 1
                    End If
                End If
            Next
        End If

        ' In perduepunti mode the count was already set inside its own branch.
        If gp_supcir <> SuperficiCircolari.perduepunti Then
            gp_numsup(icen) = isup
        End If

    End Sub


    Public Function TrovaYSuperficieGen(ByVal xp As Double, ByVal isup As Integer) As Double

        Dim ysup As Double

        Dim i As Integer
        Dim deltax As Double

        ysup = Double.NaN
        For i = 0 To gp_numpunt(isup) - 2
            ' Each segment is taken as (x_i, x_i+1], so an xp equal to the first abscissa, or
            ' outside the polyline, leaves NaN. The loop does not stop at a match, so if two
            ' segments contain xp the later one wins.
            If xp > gp_xspunto(i, isup) And xp <= gp_xspunto(i + 1, isup) Then
                ' Linear interpolation written from the right-hand end: deltax is the rise from
                ' point i+1 back to xp, added when the segment falls and subtracted when it rises.
                ' Example: points (0,4) and (10,2), xp=5 gives deltax=5*2/10=1 and ysup=2+1=3.
                deltax = ((gp_xspunto(i + 1, isup) - xp) * Math.Abs(gp_yspunto(i, isup) - gp_yspunto(i + 1, isup))) / (gp_xspunto(i + 1, isup) - gp_xspunto(i, isup))
                If gp_yspunto(i, isup) > gp_yspunto(i + 1, isup) Then
                    ysup = gp_yspunto(i + 1, isup) + deltax
                ElseIf gp_yspunto(i, isup) < gp_yspunto(i + 1, isup) Then
                    ysup = gp_yspunto(i + 1, isup) - deltax
                ElseIf gp_yspunto(i, isup) = gp_yspunto(i + 1, isup) Then
                    ysup = gp_yspunto(i, isup)
                End If
            End If
        Next i

        TrovaYSuperficieGen = ysup

    End Function

    ''' <summary>
    ''' Superficie circolare di centro pc e raggio toll / 2 (toll e' lo scarto dal centro in x e in y,
    ''' cioe' il diametro). pmin e pmax sono le intersezioni piu' a sinistra e piu' a destra dell'arco
    ''' inferiore del cerchio con il profilo del terreno, pmed il punto dell'arco a meta' fra i due,
    ''' area l'area compresa fra l'arco e il profilo. Falso se il cerchio non taglia il pendio, se
    ''' esce dal fondo degli strati, se ("Sopra spezzata") scende sotto la spezzata, se taglia il piede di un muro o di una gradonatura (quando
    ''' richiesto) o se l'area o la profondita' sono sotto i minimi di Generali calcolo.
    ''' </summary>
    Public Function CalcolaSuperficieCirc(ByVal pc As G2dPunto, ByVal toll As Double, ByRef pmin As G2dPunto, ByRef pmed As G2dPunto, ByRef pmax As G2dPunto, ByRef area As Double) As Boolean
        Dim rag As Double
        Dim intp As G2dInsPunti
        Dim intsele As G2dInsPunti
        Dim psin As G2dPunto
        Dim pdes As G2dPunto
        Dim i1 As G2dPunto = Nothing
        Dim i2 As G2dPunto = Nothing
        Dim nint As Integer
        Dim i As Integer
        Dim m As Integer
        Dim minx As Double, miny As Double, maxx As Double, maxy As Double
        Dim mur1 As G2dPunto
        Dim mur2 As G2dPunto
        Dim idpuntogr As Integer
        Dim angrad As Double
        Dim ang0 As Double, ang1 As Double, dang As Double
        Dim doppia As Double
        Dim spez As G2dPoligono
        Dim prof As Double, pend As Double, xt As Double

        area = 0
        rag = 0.5 * toll
        If rag <= 0.000001 Then Return False
        If Not CalcolaLimiti(minx, miny, maxx, maxy) Then Return False

        'semicerchio inferiore: arco antiorario dal punto a sinistra al punto a destra del centro
        psin = New G2dPunto(pc.x - rag, pc.y)
        pdes = New G2dPunto(pc.x + rag, pc.y)

        'intersezioni con il profilo del terreno (con gradoni e rinterri)
        intp = TrovaLimiteSuperiore(True, True)
        intsele = New G2dInsPunti
        For i = 0 To intp.Numero - 2
            nint = G2d.IntersecaSegmentoArco(intp.Punto(i), intp.Punto(i + 1), pc, psin, pdes, i1, i2)
            If nint >= 1 Then intsele.Aggiungi(i1)
            If nint = 2 Then intsele.Aggiungi(i2)
        Next
        ' un'intersezione su un vertice comune a due lati viene trovata due volte
        intsele.EliminaDoppi(0.000001)
        If intsele.Numero < 2 Then Return False

        intsele.OrdinaXCresYDecr()
        pmin = intsele.Punto(0)
        pmax = intsele.Punto(intsele.Numero - 1)
        If pmax.x - pmin.x <= 0.000001 Then Return False

        '*** LA SUPERFICIE NON DEVE USCIRE DAI BORDI SINISTRO E DESTRO DEGLI STRATI
        If Math.Abs(pmin.x - BordoSinistro.x) <= 0.000001 And pmin.y < BordoSinistro.y Then
            Return False
        End If
        If Math.Abs(pmax.x - BordoDestro.x) <= 0.000001 And pmax.y < BordoDestro.y Then
            Return False
        End If

        '*** LA SUPERFICIE NON DEVE USCIRE DAL FONDO DEGLI STRATI
        If G2d.IntersecaSegmentoArco(New G2dPunto(minx, miny), New G2dPunto(maxx, miny), pc, pmin, pmax, i1, i2) > 0 Then
            Return False
        End If

        '*** "SOPRA SPEZZATA": L'ARCO NON DEVE TAGLIARE LA SPEZZATA NE' PASSARLE SOTTO
        ' Senza intersezioni basta confrontare le quote a meta' del tratto comune in x.
        If gp_supcir = SuperficiCircolari.soprasegmento Then
            For i = 0 To gp_segnum - 2
                mur1 = New G2dPunto(gp_segmex(i), gp_segmey(i))
                mur2 = New G2dPunto(gp_segmex(i + 1), gp_segmey(i + 1))
                If G2d.IntersecaSegmentoArco(mur1, mur2, pc, pmin, pmax, i1, i2) > 0 Then Return False
                Dim xa As Double = Math.Max(pmin.x, Math.Min(mur1.x, mur2.x))
                Dim xb As Double = Math.Min(pmax.x, Math.Max(mur1.x, mur2.x))
                If xb > xa Then
                    Dim xm As Double = 0.5 * (xa + xb)
                    If pc.y - Math.Sqrt(rag * rag - (xm - pc.x) ^ 2) < mur1.y + (mur2.y - mur1.y) * (xm - mur1.x) / (mur2.x - mur1.x) Then Return False
                End If
            Next
        End If

        '*** IL PIEDE DEL MURO NON DEVE SORPASSARE LA SUPERFICIE
        If gp_attint And gp_elimsup_muro AndAlso gp_nmur > 0 Then
            For m = 0 To gp_nmur - 1
                mur1 = New G2dPunto(gp_xmur(m) - gp_murbas(gp_punmur(m)), gp_ymur(m))
                mur2 = New G2dPunto(mur1.x, gp_ymur(m) + gp_suoalt(gp_punmur(m)) + gp_muralt(gp_punmur(m)))
                If G2d.IntersecaSegmentoArco(mur1, mur2, pc, pmin, pmax, i1, i2) > 0 Then
                    Return False
                End If
            Next
        End If

        '*** IL PIEDE DEL GRADINO NON DEVE SORPASSARE LA SUPERFICIE
        If gp_attint And gp_elimsup_grad AndAlso gp_ngra > 0 Then
            For m = 0 To gp_ngra - 1
                idpuntogr = gp_pungra(m)
                angrad = gp_grainc(idpuntogr) * Math.PI / 180
                mur1 = New G2dPunto(gp_xgra(m), gp_ygra(m))
                mur2 = New G2dPunto(mur1.x - gp_grangr(idpuntogr) * gp_grahgr(idpuntogr) * Math.Sin(angrad), mur1.y + gp_grangr(idpuntogr) * gp_grahgr(idpuntogr) * Math.Cos(angrad))
                If G2d.IntersecaSegmentoArco(mur1, mur2, pc, pmin, pmax, i1, i2) > 0 Then
                    Return False
                End If
            Next
        End If

        'ampiezza dell'arco da pmin a pmax in verso antiorario
        ang0 = Math.Atan2(pmin.y - pc.y, pmin.x - pc.x)
        ang1 = Math.Atan2(pmax.y - pc.y, pmax.x - pc.x)
        dang = ang1 - ang0
        If dang < 0 Then dang = dang + 2 * Math.PI

        'punto dell'arco a meta' fra pmin e pmax
        pmed = G2d.PuntoSuArco(pc, pmin, dang / 2, 0.01)

        ' Area fra l'arco e il profilo: doppio dell'area con segno del contorno chiuso formato
        ' dall'arco (da pmin a pmax) e dalla spezzata del profilo percorsa da pmax a pmin.
        ' Il contributo dell'arco e' l'integrale di x dy - y dx lungo l'arco.
        doppia = rag * rag * dang + rag * pc.x * (Math.Sin(ang1) - Math.Sin(ang0)) - rag * pc.y * (Math.Cos(ang1) - Math.Cos(ang0))
        spez = New G2dPoligono
        spez.Aggiungi(pmax)
        For i = intp.Numero - 1 To 0 Step -1
            If intp.Punto(i).x > pmin.x And intp.Punto(i).x < pmax.x Then
                spez.Aggiungi(intp.Punto(i))
            End If
        Next
        spez.Aggiungi(pmin)
        ' Profondita': massima distanza verticale fra l'arco e il profilo sopra di esso; su ogni
        ' lato del profilo e' dove l'arco gli e' parallelo (o all'estremo del lato piu' vicino).
        prof = 0
        For i = 0 To spez.NumVertici - 2
            doppia = doppia + spez.Vertice(i).x * spez.Vertice(i + 1).y - spez.Vertice(i + 1).x * spez.Vertice(i).y
            If spez.Vertice(i).x > spez.Vertice(i + 1).x Then
                pend = (spez.Vertice(i).y - spez.Vertice(i + 1).y) / (spez.Vertice(i).x - spez.Vertice(i + 1).x)
                xt = Math.Max(spez.Vertice(i + 1).x, Math.Min(spez.Vertice(i).x, pc.x + rag * pend / Math.Sqrt(1 + pend * pend)))
                prof = Math.Max(prof, spez.Vertice(i).y + pend * (xt - spez.Vertice(i).x) - pc.y + Math.Sqrt(Math.Max(0, rag * rag - (xt - pc.x) ^ 2)))
            End If
        Next
        area = Math.Abs(doppia) / 2

        ' Area minima (gp_supminav, m2) e profondita' minima (gp_supminhv, m) quando spuntate in
        ' Generali calcolo; senza area minima, come per le superfici generiche, sotto 0.25.
        If area < If(gp_supmina, gp_supminav, 0.25) Or (gp_supminh And prof < gp_supminhv) Then
            Return False
        End If

        Return True
    End Function

End Module
