' Draws the force diagram of strip istr on the "Striscia" layer of a CAD drawing. The strip's
' polygons are read from the gp_ arrays, shifted so that vertex 0 of the last polygon lands on
' (x0, y0), and outlined in red. The sum of their perimeters then scales every later size. The
' edge from vertex 0 to vertex 1 of that last polygon gets an N arrow pointing at its midpoint and
' a T arrow running along it. The vertex count of polygon 0, and which of its side vertices rise
' above the edge's ends, then decide where a single W arrow goes and, for five gp_metodo values,
' where the E and X arrows on each side go; the flags trovapiz and trovaacqd carry those choices
' between branches.
Imports OmniaIS

Partial Public Module ModuloDisegni


    ''' <summary>
    ''' istr indexes every gp_ array, (x0, y0) is where the reference vertex is drawn, and dis
    ''' receives all the geometry. The code needs gp_npolig(istr) of at least 1, and vertex 1 of the
    ''' last polygon must lie to the right of its vertex 0, because several formulas divide by that
    ''' horizontal gap.
    ''' </summary>
    Public Sub DisegnaTensioniStriscia(ByVal istr As Integer, ByVal x0 As Double, ByVal y0 As Double, ByVal dis As ICadDisegno)

        Dim ang As Double
        Dim allonfd, allorgn As G2d.Allineamento
        Dim ie, i As Integer

        Dim ys As Double
        Dim punt0, punt1 As G2dPunto
        Dim puntd0, puntsx, puntw As G2dPunto
        Dim puntp As New G2dPunto
        Dim largt As Double
        'def variabili 
        punt0 = New G2dPunto
        punt1 = New G2dPunto
        puntd0 = New G2dPunto
        puntsx = New G2dPunto
        puntp = New G2dPunto
        ' Heights and abscissae closer than distp count as equal, as in DisegnaTipoStriscia.
        Dim distp As Double = 0.001
        Dim punts, puntw1, puntw2 As G2dPunto
        Dim poli As G2dPoligono
        Dim puntds As New G2dPunto
        Dim puntts As New G2dPunto
        ' Set True as soon as a W arrow is drawn, and tested before every later W branch, so a
        ' call draws at most one W arrow.
        Dim trovapiz As Boolean
        ' Set True when a side vertex of polygon 0 rises above puntd0 by more than distp; while it
        ' stays False, a triangular polygon 0 falls back to the third-vertex checks at the end.
        Dim trovaacqd As Boolean
        Dim stl As CadStileTesto



        allorgn = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso)
        allonfd = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Alto)


        dis.Livelli.Attiva("Striscia")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Striscia") = True

        'crea stili necessari
        dis.Stili.AttivaStileRetino("Nascosto")

        ' Starts at thickness 0.005 and is resized to perilinpr/10 once the perimeter is known; if
        ' the perimeter is zero, it keeps 0.005.
        Dim sttrcar As CadStileTratto = dis.Stili.AggiungiStileTratto(0.005!, True)

        'tracciamento profilo
        Dim stlf As CadStileVettore

        ' Vertex 0 of the last polygon is the reference: subtracting it from every vertex and
        ' adding (x0, y0) puts that vertex exactly on (x0, y0).
        Dim xrif1 As Double = gp_xverpol(istr, gp_npolig(istr) - 1, 0)
        Dim yrif1 As Double = gp_yverpol(istr, gp_npolig(istr) - 1, 0)

        Dim perilinpr As Double


        Dim xp0 As Double
        Dim yp0 As Double

        Dim yd0 As Double

        poli = New OmniaIS.G2dPoligono

        ' The same shift is applied to every polygon, so their positions relative to each other
        ' are preserved.
        For i = 0 To gp_npolig(istr) - 1

            ' A new polygon is sized to this polygon's vertex count on each pass; the one created
            ' before the loop is simply replaced.
            poli = New G2dPoligono(gp_nverpol(istr, i))
            For ie = 0 To gp_nverpol(istr, i) - 1
                xp0 = x0 + gp_xverpol(istr, i, ie) - xrif1
                yp0 = y0 + gp_yverpol(istr, i, ie) - yrif1
                poli.Vertice(ie) = New G2dPunto(xp0, yp0)
            Next ie

            ' The running total of all perimeters is the scale for the whole diagram; with no
            ' vertices it stays 0.
            perilinpr += poli.Perimetro()

            dis.AggiungiPoligono(poli, "", Drawing.Color.Red)

        Next i
        ' The guard leaves the default thickness in place when the perimeter is zero.
        If perilinpr > 0 Then
            sttrcar.Tratto.Spessore = perilinpr / 10
        End If
        trovaacqd = False
        trovapiz = False

        'disegno superiore

        If perilinpr > 0 Then
            ' ys is the base arrow length. A total perimeter of 40 gives ys = 4; with a zero
            ' perimeter ys stays 0, so N, E and X, which are all built from ys, shrink to zero
            ' length.
            ys = perilinpr / 10

            ' Text style height is twice the perimeter; the style is only created for a positive
            ' perimeter.
            stl = dis.Stili.AggiungiStileTesto(perilinpr * 2, "Arial", True)
        End If

        punt0 = New G2dPunto(x0, y0)
        ' Vertex 1 of the last polygon, shifted like all the others; together with punt0 it
        ' defines the edge that carries N and T.
        puntd0 = New G2dPunto(x0 + gp_xverpol(istr, gp_npolig(istr) - 1, 1) - xrif1, y0 + gp_yverpol(istr, gp_npolig(istr) - 1, 1) - yrif1)
        Dim yd As Double

        'determina inclinazione

        If punt0.y > puntd0.y Then
            ' Both formulas reduce to the y halfway between punt0 and puntd0. With punt0 = (0, 3)
            ' and puntd0 = (4, 0): 3 - (4/2)*3/4 = 1.5. The split only keeps the bracketed
            ' difference positive.
            yd = punt0.y - ((puntd0.x - punt0.x) / 2) * (punt0.y - puntd0.y) / (puntd0.x - punt0.x)
        Else
            yd = puntd0.y - (puntd0.x - (punt0.x + ((puntd0.x - punt0.x) / 2))) * (puntd0.y - punt0.y) / (puntd0.x - punt0.x)
        End If

        Dim pl As Double
        Dim pd As Double

        ' punts is the midpoint of the edge, (2, 1.5) in the example; it later serves as the
        ' lowest point a W arrow may reach.
        punts = New G2dPunto(punt0.x + (puntd0.x - punt0.x) / 2, yd)
        ' The slope is taken as a positive magnitude, so ang lies between 0 and pi/2, and the
        ' following If supplies the direction. In the example ang = atan(3/4), so sin = 0.6 and
        ' cos = 0.8.
        ang = Math.Atan(Math.Abs(punt0.y - puntd0.y) / (puntd0.x - punt0.x))
        ' largt is the horizontal width of the edge, 4 in the example, and is the length basis of
        ' the T arrow.
        largt = puntd0.x - punt0.x

        allonfd = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Alto)

        'generazione punto di applicazione perp del vettore

        stlf = dis.Stili.AggiungiStileVettore(1, "Arial", True)
        ' Absolute sizing makes the following values drawing units. A perimeter of 40 gives label
        ' height 0.8, arrowhead 0.4 and shaft thickness 0.08.
        stlf.DimensioniStile = Cad.DimensioniStile.Assoluto
        stlf.ScalaAstaDaModulo = 1
        stlf.Testo.Altezza = perilinpr * 0.02
        stlf.DimensioniPuntaFreccia = perilinpr * 0.01
        stlf.Asta.Spessore = perilinpr * 0.002
        ' The edge falls to the right (punt0 is higher).
        If punt0.y > puntd0.y Then

            ' This recomputes the same midpoint height as punts; punt0.x + largt/2 - punt0.x is
            ' just largt/2.
            yd0 = punt0.y - (punt0.x + (largt / 2) - punt0.x) * (punt0.y - puntd0.y) / (puntd0.x - punt0.x)

            puntts = New G2dPunto(punt0.x + largt / 2, yd0)

            ' The start of N is placed ys back along the edge's normal, below the edge, so the
            ' vector of the same length ends exactly at the midpoint. With ys = 4: puntds = (2 -
            ' 2.4, 1.5 - 3.2) = (-0.4, -1.7).
            puntds = New G2dPunto(puntts.x - ys * Math.Sin(ang), puntts.y - ys * Math.Cos(ang))

            ' (sin, cos) is perpendicular to the falling edge direction (cos, -sin). In the
            ' example this vector is (2.4, 3.2), landing on (2, 1.5).
            Dim vys As New G2dVettore(ys * Math.Sin(ang), ys * Math.Cos(ang))

            dis.AggiungiVettore(puntds, vys, True, "N", allonfd, "", Drawing.Color.Black)

            'punto di applicazione della larghezza dello strato
            puntw = New G2dPunto(puntd0.x, puntd0.y - ys / 8)
            ' T runs from the right end back to the left end, parallel to the edge and ys/8 below
            ' it. largt*tan(ang) equals the drop punt0.y - puntd0.y, so in the example (-4, 3)
            ' added to (4, -0.5) ends at (0, 2.5).
            Dim vt As New G2dVettore(-largt, largt * Math.Tan(ang))

            dis.AggiungiVettore(puntw, vt, True, "T", allonfd, "", Drawing.Color.Black)
        Else
            ' The edge rises to the right or is flat. This mirrors the branch above: the normal
            ' tilts the other way, and T descends toward punt0. For a flat edge, sin is 0 and N is
            ' vertical.
            yd0 = puntd0.y - (puntd0.x - (punt0.x + largt / 2)) * (puntd0.y - punt0.y) / (puntd0.x - punt0.x)

            puntts = New G2dPunto(punt0.x + largt / 2, yd0)

            ' The start is shifted right instead of left, because the normal of a rising edge
            ' leans toward negative x.
            puntds = New G2dPunto(puntts.x + ys * Math.Sin(ang), puntts.y - ys * Math.Cos(ang))

            Dim vys As New G2dVettore(-ys * Math.Sin(ang), ys * Math.Cos(ang))

            dis.AggiungiVettore(puntds, vys, True, "N", allonfd, "", Drawing.Color.Black)

            'punto di applicazione della larghezza dello strato
            puntw = New G2dPunto(puntd0.x, puntd0.y - ys / 8)
            ' The negative y component makes T fall by the rise puntd0.y - punt0.y while
            ' travelling largt to the left.
            Dim vt As New G2dVettore(-largt, -largt * Math.Tan(ang))

            dis.AggiungiVettore(puntw, vt, True, "T", allonfd, "", Drawing.Color.Black)
        End If

        'ricerca punto inferiore
        If gp_nverpol(istr, 0) = 4 Then
            ' For a four-vertex polygon 0, vertex 2 is the one checked against the right end
            ' puntd0.
            punt1 = New G2dPunto(x0 + gp_xverpol(istr, 0, 2) - xrif1, y0 + gp_yverpol(istr, 0, 2) - yrif1)

            ' Only a rise of more than distp counts. A vertex 0.0005 above puntd0 is treated as
            ' level and goes to the Else branch.
            If punt1.y - puntd0.y > distp Then
                trovaacqd = True

                ' Only these five gp_metodo values draw E and X arrows anywhere in this method;
                ' for any other method only N, T and W appear.
                If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then

                    ' Ed starts ys/2 to the right and points left, so its tip touches the right
                    ' side one third of the way up from puntd0 to punt1.
                    puntp = New G2dPunto(puntd0.x + ys / 2, puntd0.y + (punt1.y - puntd0.y) / 3)
                    Call dis.AggiungiVettore(puntp, New G2dVettore(-ys / 2, 0), True, "Ed", allonfd, "", Drawing.Color.Black)

                    ' Xd starts ys/8 right of the side at the same height as Ed and points up with
                    ' length ys/2.
                    puntw2 = New G2dPunto(puntd0.x + ys / 8, puntd0.y + (punt1.y - puntd0.y) / 3)
                    Call dis.AggiungiVettore(puntw2, New G2dVettore(0, ys / 2), True, "Xd", allonfd, "", Drawing.Color.Black)
                End If

                ' Vertex 3 is compared with punt0 in the same way, to find a rise on the left
                ' side.
                puntsx = New G2dPunto(x0 + gp_xverpol(istr, 0, 3) - xrif1, y0 + gp_yverpol(istr, 0, 3) - yrif1)

                If puntsx.y - punt0.y > distp And trovapiz = False Then

                    ' pd and pl are the lengths of the right and left sides, and the W length is
                    ' their sum divided by 6. With pd = pl = 6 the length is 2.
                    pd = Math.Sqrt(G2d.DistanzaPuntoPunto2(puntd0, punt1))
                    pl = Math.Sqrt(G2d.DistanzaPuntoPunto2(punt0, puntsx))
                    ' W hangs at half of gp_largst(istr) to the right of punt0, starting one W
                    ' length below puntsx. With puntsx.y = 10 it starts at 8 and ends at 6.
                    puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, puntsx.y - (pd + pl) / 6)
                    ' Ceiling test: if the tip would end above punt1, the start drops to punt1's
                    ' height. With punt1.y = 5, the tip 6 > 5, so W restarts at 5 and ends at 3.
                    If puntw1.y - (pd + pl) / 6 > punt1.y Then
                        puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                    End If

                    ' Floor test: if the tip would end below the edge midpoint, W is moved to
                    ' stand on punts. With punts.y = 4, the tip 3 < 4, so the start becomes
                    ' (punts.x, 6).
                    If puntw1.y - (pd + pl) / 6 < punts.y Then
                        puntw1 = New G2dPunto(punts.x, punts.y + (pd + pl) / 6)
                    End If
                    ' The arrow points straight down with the length used in both tests above.
                    Dim vtw As New G2dVettore(0, -(pd + pl) / 6)
                    trovapiz = True

                    dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                    If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then
                        ' Es mirrors Ed on the left: it points right and touches the left side one
                        ' third of the way up from punt0 to puntsx.
                        puntp = New G2dPunto(punt0.x - ys / 2, punt0.y + (puntsx.y - punt0.y) / 3)
                        Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                        ' Xs starts ys/8 left of punt0, halfway up the left rise, and points down.
                        puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + (puntsx.y - punt0.y) / 2)
                        Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)
                    End If
                End If
            Else

                If trovapiz = False Then
                    ' Vertex 2 did not rise above puntd0, so punt1 is reused for vertex 3, the
                    ' vertex measured against punt0 on the left.
                    punt1 = New G2dPunto(x0 + gp_xverpol(istr, 0, 3) - xrif1, y0 + gp_yverpol(istr, 0, 3) - yrif1)
                    pl = Math.Sqrt(G2d.DistanzaPuntoPunto2(punt0, punt1))
                    ' The start is placed pl/3 below punt0. The ceiling test uses pl/3, while the
                    ' floor test and the arrow itself use pl/4, so the arrow ends pl/4 below its
                    ' start.
                    puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt0.y - pl / 3)
                    If puntw1.y - pl / 3 > punt1.y Then
                        puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                    End If

                    If puntw1.y - pl / 4 < punts.y Then
                        puntw1 = New G2dPunto(punts.x, punts.y + pl / 4)
                    End If

                    Dim vtw As New G2dVettore(0, -pl / 4)
                    trovapiz = True

                    Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                    If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then
                        ' Es and Xs here measure the left rise from punt0 to the reassigned punt1.
                        puntp = New G2dPunto(punt0.x - ys / 2, punt0.y + (punt1.y - punt0.y) / 3)
                        Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                        puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + (punt1.y - punt0.y) / 2)
                        Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)
                    End If
                End If

            End If

            ' quatrilatero con tre vertici
        ElseIf gp_nverpol(istr, 0) = 3 And trovapiz = False Then


            'verifica inclinazione lato su cui insiste l'acqua
            If gp_yverpol(istr, 0, gp_nverpol(istr, 0)) = gp_ysupal(istr) Then
                ' In the triangle case where the y value stored at index gp_nverpol equals
                ' gp_ysupal(istr), punt1 is the last vertex, index 2.
                punt1 = New G2dPunto(x0 + gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 1) - xrif1, y0 + gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 1) - yrif1)

                ' The same distp rise test as for four vertices decides whether the right side
                ' counts as raised.
                If punt1.y - puntd0.y > distp And trovapiz = False Then
                    trovaacqd = True

                    If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then
                        puntp = New G2dPunto(puntd0.x + ys / 2, puntd0.y + (punt1.y - puntd0.y) / 3)
                        Call dis.AggiungiVettore(puntp, New G2dVettore(-ys / 2, 0), True, "Ed", allonfd, "", Drawing.Color.Black)

                        puntw2 = New G2dPunto(puntd0.x + ys / 8, puntd0.y + (punt1.y - puntd0.y) / 3)
                        Call dis.AggiungiVettore(puntw2, New G2dVettore(0, ys / 2), True, "Xd", allonfd, "", Drawing.Color.Black)
                    End If

                    If gp_yverpol(istr, 0, gp_nverpol(istr, 0)) = gp_ysupal(istr) Then

                        ' Vertex 0 of polygon 0 is the left-side vertex compared with punt0 in
                        ' this branch.
                        puntsx = New G2dPunto(x0 + gp_xverpol(istr, 0, 0) - xrif1, y0 + gp_yverpol(istr, 0, 0) - yrif1)


                        If puntsx.y - punt0.y > distp And trovapiz = False Then

                            pd = Math.Sqrt(G2d.DistanzaPuntoPunto2(puntd0, punt1))
                            pl = Math.Sqrt(G2d.DistanzaPuntoPunto2(punt0, puntsx))
                            puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, puntsx.y - (pd + pl) / 6)
                            If puntw1.y - (pd + pl) / 6 > punt1.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                            End If

                            If puntw1.y - (pd + pl) / 6 < punts.y Then
                                puntw1 = New G2dPunto(punts.x, punts.y + (pd + pl) / 6)
                            End If
                            Dim vtw As New G2dVettore(0, -(pd + pl) / 6)
                            trovapiz = True

                            Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                            If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then
                                puntp = New G2dPunto(punt0.x - ys / 2, punt0.y + (puntsx.y - punt0.y) / 3)
                                Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                                puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + (puntsx.y - punt0.y) / 2)
                                Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)
                            End If
                        ElseIf trovapiz = False Then

                            ' With no left rise, W is sized from the right side length pd alone.
                            ' The start is pd/3 below punt0, while the floor test and the arrow
                            ' use pd/4; unlike the four-vertex case, the floor correction keeps x
                            ' at punt0.x + gp_largst/2 instead of moving to punts.x.
                            pd = Math.Sqrt(G2d.DistanzaPuntoPunto2(puntd0, punt1))
                            puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt0.y - pd / 3)
                            If puntw1.y - pd / 3 > punt1.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                            End If

                            If puntw1.y - pd / 4 < punts.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punts.y + pd / 4)
                            End If
                            Dim vtw As New G2dVettore(0, -pd / 4)
                            trovapiz = True

                            Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                            If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then

                                ' With no left height to split into thirds, Es points at punt0
                                ' itself and Xs starts ys/4 above it.
                                puntp = New G2dPunto(punt0.x - ys / 2, punt0.y)
                                Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                                puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + ys / 4)


                                Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)

                            End If
                        End If
                    Else
                        puntsx = New G2dPunto(x0 + gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 1) - xrif1, y0 + gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 1) - yrif1)


                        If puntsx.y - punt0.y > distp And trovapiz = False Then

                            pd = Math.Sqrt(G2d.DistanzaPuntoPunto2(puntd0, punt1))
                            pl = Math.Sqrt(G2d.DistanzaPuntoPunto2(punt0, puntsx))
                            puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, puntsx.y - (pd + pl) / 6)
                            If puntw1.y - (pd + pl) / 6 > punt1.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                            End If

                            If puntw1.y - (pd + pl) / 6 < punts.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punts.y + (pd + pl) / 6)
                            End If
                            Dim vtw As New G2dVettore(0, -(pd + pl) / 6)
                            trovapiz = True

                            Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                            If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then

                                puntp = New G2dPunto(punt0.x - ys / 2, punt0.y + (puntsx.y - punt0.y) / 3)

                                Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                                puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + (puntsx.y - punt0.y) / 2)

                                Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)

                            End If

                        Else

                            ' Here the floor test and the arrow use pd/6, while the start and
                            ' ceiling test use pd/3.
                            pd = Math.Sqrt(G2d.DistanzaPuntoPunto2(puntd0, punt1))
                            puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt0.y - pd / 3)
                            If puntw1.y - pd / 3 > punt1.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                            End If

                            If puntw1.y - pd / 6 < punts.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punts.y + pd / 6)
                            End If
                            Dim vtw As New G2dVettore(0, -pd / 6)
                            trovapiz = True

                            Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                        End If

                    End If

                End If

            Else

                ' The gp_ysupal test failed, so punt1 is vertex gp_nverpol - 2, which is index 1
                ' for a triangle.
                punt1 = New G2dPunto(x0 + gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 2) - xrif1, y0 + gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 2) - yrif1)

                If punt1.y - puntd0.y > distp And trovapiz = False Then
                    trovaacqd = True

                    If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then
                        puntp = New G2dPunto(puntd0.x + ys / 2, puntd0.y + (punt1.y - puntd0.y) / 3)
                        Call dis.AggiungiVettore(puntp, New G2dVettore(-ys / 2, 0), True, "Ed", allonfd, "", Drawing.Color.Black)

                        puntw2 = New G2dPunto(puntd0.x + ys / 8, puntd0.y + (punt1.y - puntd0.y) / 3)
                        Call dis.AggiungiVettore(puntw2, New G2dVettore(0, ys / 2), True, "Xd", allonfd, "", Drawing.Color.Black)
                    End If

                    If gp_yverpol(istr, 0, gp_nverpol(istr, 0)) = gp_ysupal(istr) Then

                        puntsx = New G2dPunto(x0 + gp_xverpol(istr, 0, 0) - xrif1, y0 + gp_yverpol(istr, 0, 0) - yrif1)


                        If puntsx.y - punt0.y > distp Then

                            pd = Math.Sqrt(G2d.DistanzaPuntoPunto2(puntd0, punt1))
                            pl = Math.Sqrt(G2d.DistanzaPuntoPunto2(punt0, puntsx))
                            puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, puntsx.y - (pd + pl) / 6)
                            If puntw1.y - (pd + pl) / 6 > punt1.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                            End If

                            If puntw1.y - (pd + pl) / 6 < punts.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punts.y + (pd + pl) / 6)
                            End If
                            Dim vtw As New G2dVettore(0, -(pd + pl) / 6)
                            trovapiz = True

                            Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                            If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then

                                puntp = New G2dPunto(punt0.x - ys / 2, punt0.y + (puntsx.y - punt0.y) / 3)
                                Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                                puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + (puntsx.y - punt0.y) / 2)
                                Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)

                            End If

                        End If
                    ElseIf trovapiz = False Then

                        ' The last vertex (index 2) is the left-side candidate compared with punt0
                        ' in this branch.
                        puntsx = New G2dPunto(x0 + gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 1) - xrif1, y0 + gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 1) - yrif1)


                        If puntsx.y - punt0.y > distp Then

                            pd = Math.Sqrt(G2d.DistanzaPuntoPunto2(puntd0, punt1))
                            pl = Math.Sqrt(G2d.DistanzaPuntoPunto2(punt0, puntsx))
                            puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, puntsx.y - (pd + pl) / 6)
                            If puntw1.y - (pd + pl) / 6 > punt1.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                            End If

                            If puntw1.y - (pd + pl) / 6 < punts.y Then
                                puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punts.y + (pd + pl) / 6)
                            End If

                            Dim vtw As New G2dVettore(0, -(pd + pl) / 6)
                            trovapiz = True

                            Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                            If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then

                                puntp = New G2dPunto(punt0.x - ys / 2, punt0.y + (puntsx.y - punt0.y) / 3)
                                Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                                puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + (puntsx.y - punt0.y) / 2)
                                Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)

                            End If

                        End If

                    End If
                End If

            End If
            'striscia terzo vertice

            If trovaacqd = False Then

                ' A triangle with no raised right side falls back here: vertex 2 is checked for
                ' lying directly above or below either end of the edge, within distp in x.
                punt1 = New G2dPunto(x0 + gp_xverpol(istr, 0, 2) - xrif1, y0 + gp_yverpol(istr, 0, 2) - yrif1)

                ' Vertex 2 shares puntd0's abscissa, giving a vertical right side of length pl. W
                ' uses pl/3 for its start and ceiling test, and pl/4 for its floor test and
                ' length.
                If Math.Abs(puntd0.x - punt1.x) < distp And trovapiz = False Then
                    pl = Math.Sqrt(G2d.DistanzaPuntoPunto2(puntd0, punt1))
                    puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt0.y - pl / 3)
                    If puntw1.y - pl / 3 > punt1.y Then
                        puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y)
                    End If

                    If puntw1.y - pl / 4 < punts.y Then
                        puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punts.y + pl / 4)
                    End If

                    Dim vtw As New G2dVettore(0, -pl / 4)
                    trovapiz = True

                    Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                    If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then

                        ' Both sides get E and X arrows here: Es points at punt0's level, and Xs
                        ' starts ys/4 above punt0.
                        puntp = New G2dPunto(punt0.x - ys / 2, punt0.y)
                        Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                        puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + ys / 4)
                        Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)
                        'pressione acqua esterna
                        puntp = New G2dPunto(puntd0.x + ys / 2, puntd0.y + (punt1.y - puntd0.y) / 3)
                        ' Ed touches the vertical right side one third of the way from puntd0
                        ' toward vertex 2.
                        Call dis.AggiungiVettore(puntp, New G2dVettore(-ys / 2, 0), True, "Ed", allonfd, "", Drawing.Color.Black)

                        puntw2 = New G2dPunto(puntd0.x + ys / 8, puntd0.y + (punt1.y - puntd0.y) / 3)
                        Call dis.AggiungiVettore(puntw2, New G2dVettore(0, ys / 2), True, "Xd", allonfd, "", Drawing.Color.Black)

                    End If
                End If

                ' This runs only if the right-side test above drew nothing: vertex 2 shares
                ' punt0's abscissa, giving a vertical left side. The ceiling test uses puntd0's
                ' height instead of punt1's.
                If Math.Abs(punt0.x - punt1.x) < distp And trovapiz = False Then
                    pl = Math.Sqrt(G2d.DistanzaPuntoPunto2(punt0, punt1))
                    puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punt1.y - pl / 3)
                    If puntw1.y - pl / 3 > puntd0.y Then
                        puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, puntd0.y)
                    End If

                    If puntw1.y - pl / 4 < punts.y Then
                        puntw1 = New G2dPunto(punt0.x + gp_largst(istr) / 2, punts.y + pl / 4)
                    End If

                    Dim vtw As New G2dVettore(0, -pl / 4)
                    trovapiz = True

                    Call dis.AggiungiVettore(puntw1, vtw, True, "W", allonfd, "", Drawing.Color.Black)

                    If gp_metodo = MetodiStrisce.janbusem Or gp_metodo = MetodiStrisce.janbucom Or gp_metodo = MetodiStrisce.morgprice Or gp_metodo = MetodiStrisce.spencer Or gp_metodo = MetodiStrisce.sarma Then

                        ' Es and Xs split the vertical left side at one third and one half of its
                        ' height above punt0.
                        puntp = New G2dPunto(punt0.x - ys / 2, punt0.y + (punt1.y - punt0.y) / 3)
                        Call dis.AggiungiVettore(puntp, New G2dVettore(ys / 2, 0), True, "Es", allonfd, "", Drawing.Color.Black)

                        puntw2 = New G2dPunto(punt0.x - ys / 8, punt0.y + (punt1.y - punt0.y) / 2)
                        Call dis.AggiungiVettore(puntw2, New G2dVettore(0, -ys / 2), True, "Xs", allonfd, "", Drawing.Color.Black)
                        'pressione acqua esterna

                        puntp = New G2dPunto(puntd0.x + ys / 2, puntd0.y)
                        ' With no right rise, Ed points at puntd0 itself and Xd starts ys/4 below
                        ' it.
                        Call dis.AggiungiVettore(puntp, New G2dVettore(-ys / 2, 0), True, "Ed", allonfd, "", Drawing.Color.Black)

                        puntw2 = New G2dPunto(puntd0.x + ys / 8, puntd0.y - ys / 4)
                        Call dis.AggiungiVettore(puntw2, New G2dVettore(0, ys / 2), True, "Xd", allonfd, "", Drawing.Color.Black)

                    End If
                End If

            End If
        End If


    End Sub


End Module
