' Draws the arrows for one load, picked by index from the gp_ load arrays, onto a CAD drawing. It
' draws an arrow at p1; for a distributed load (gp_tipcar = 1) it also draws an arrow at p2, an
' optional middle arrow and a segment joining the ends. Arrow size comes from the drawing extent
' returned by CalcolaLimiti. gp_dircar picks the direction: vertical, horizontal, inclined by
' gp_inccar degrees, or normal to the upper profile from TrovaLimiteSuperiore. The signs and
' relative sizes of gp_qinizi and gp_qfinal set which way each arrow points and how long it is.
' Each direction branch first fills pcarr, vdir, pend, vend, pared and vared, and a later drawing
' block then adds them, so the drawing code relies on the branch having set those values.
Imports System.Math
Imports OmniaIS
Imports OmniaIS.Cad
Imports IS_OmniaISCond03
Imports IS_OmniaISExtra
Imports NortaDex.Module1
Imports NortaDex.ModuleStrati
Imports NortaDex.ModuleInstabile
Imports NortaDex.ModuleConci
Imports NortaDex.FunzConci
Imports OmniaIS.G2d
Imports NortaDex.F_Grafica
Imports NortaDex.F_Stili
Imports NortaDex.F_Testo
Imports IS_Norme.Norme

Partial Public Module ModuloDisegni

#Region "Carichi"

    ''' <summary>
    ''' n is passed by value and only sets the length step for linear loads. Every linear branch
    ''' increments the local copy, so n = 0 still gives one step. The caller never sees the change.
    ''' Most branches cap n at 8; the inclined and normal cases with |qinizi| &lt; |qfinal| do not.
    ''' </summary>
    Sub DisegnaCarico(ByVal dis As ICadDisegno, ByVal ind As Integer, ByVal p1 As G2dPunto, _
                          ByVal p2 As G2dPunto, ByVal n As Integer)
        ' CalcolaLimiti fills the four limits. The larger extent, horizontal (limx - plx) or
        ' vertical (limy - plylim), picks the arrow size below.
        Dim limx, limy, plx, plylim As Double
        Call CalcolaLimiti(plx, plylim, limx, limy)
        Dim sth1, sth0 As CadStileTesto
        Dim sts As CadStileVettore
        Dim pcarr, pend, pared As G2dPunto
        Dim pcim, ply As Double
        Dim vdir, vend, varrc, vared As G2dVettore
        ' Base arrow length in drawing units. Every arrow length, offset and middle-arrow length
        ' below is a multiple of it, plus or minus a step that depends on n.
        Dim dimfreccia As Double

        ' Vector style 1 is created with sizes in millimetres. Its shaft thickness, text height
        ' and arrow head are set from the extent bands below.
        sts = dis.Stili.AggiungiStileVettore(1, "Arial", True)
        sts.DimensioniStile = DimensioniStile.mm
        ' An extent up to 20 gives dimfreccia 0.5, above 20 up to 100 gives 2, and above 100 gives
        ' 5. An extent of exactly 20 falls in the first band and exactly 100 in the second.
        If Max(limx - plx, limy - plylim) <= 20 Then
            sts.Asta.Spessore = 0.01
            sts.Testo.Altezza = 2
            dimfreccia = 0.5
        ElseIf Max(limx - plx, limy - plylim) > 20 And Max(limx - plx, limy - plylim) <= 100 Then
            sts.Asta.Spessore = 0.05
            sts.Testo.Altezza = 4
            dimfreccia = 2
        ElseIf Max(limx - plx, limy - plylim) > 100 Then
            sts.Asta.Spessore = 0.05
            sts.Testo.Altezza = 5
            dimfreccia = 5
        End If
        ' The arrow head is one fifth of the base length, e.g. 0.4 for dimfreccia 2 or 1 for
        ' dimfreccia 5.
        sts.DimensioniPuntaFreccia = dimfreccia / 5
        sts.ScalaAstaDaModulo = 1
        Dim align As G2d.Allineamento
        ' This left/center alignment is passed with every arrow added below, and every call passes
        ' an empty label text.
        align = New G2d.Allineamento(AllinOriz.Sinistra, AllinVert.Centro)

        ' Stroke style 1 is activated before any entity is added to the drawing.
        dis.Stili.AttivaStileTratto(1)

        Dim sty As CadStileTratto
        sty = dis.Stili.AggiungiStileTratto(0.4, True)

        ' Vertical loads: every arrow is parallel to y. Positive values run from above down onto
        ' the load point, and negative values run from the load point upward. Here the points and
        ' vectors are only computed; they are added in the shared block at the end of the Sub.
        If gp_dircar(ind) = DirezCarico.verticale Then 'i carichi orizzontali intenti dal basso verso l'alto sono negativi, quelli dall'alto verso il basso sono positivi
            '-> carico verticale
            If gp_qinizi(ind) = gp_qfinal(ind) Then 'carico uniforme o concentrato
                ' Positive: the start sits dimfreccia above p1 and the vector of length dimfreccia
                ' points down, so the tip lands on p1. Negative: the start is p1 and the vector
                ' points up. A zero value matches neither branch and leaves pcarr and vdir
                ' unassigned.
                If gp_qinizi(ind) > 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y + dimfreccia) 'punto di inizio freccia
                    vdir = New G2dVettore(0, -dimfreccia)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(0, dimfreccia)
                End If
                ' gp_tipcar = 1 adds a second arrow at p2, built the same way. It also adds a
                ' middle arrow when the two ends are far enough apart.
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, finale
                    If gp_qinizi(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y + dimfreccia) 'punto di inizio freccia
                        vend = New G2dVettore(0, -dimfreccia)
                    ElseIf gp_qinizi(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(0, dimfreccia)
                    End If
                    ' Ends less than 1 unit apart in x get no middle arrow; the final drawing
                    ' block repeats this test before adding pared.
                    If Abs(pend.x - pcarr.x) > 1 Then
                        'le intestarie della freccia 'centrale' saranno alla quota dell'intestaria del carico sulla congiungente essa.
                        pcim = pcarr.x + (pend.x - pcarr.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                        'con questa ottengo la coordinata x del punto inizio asta centrale
                        If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                            ' When gp_insery or gp_inserx is 1, the middle arrow rests on the
                            ' upper profile at pcim through TrovaySuperiore. When gp_insery is 0
                            ' it rests on the mean height of p1 and p2. Any other combination
                            ' leaves ply unassigned here.
                            ply = TrovaySuperiore(pcim)
                        ElseIf gp_insery(ind) = 0 Then
                            ' All three cases give (p1.y + p2.y) / 2, e.g. heights 3 and 7 give 5,
                            ' and equal heights give that height.
                            If p1.y > p2.y Then
                                ply = p2.y + (p1.y - p2.y) / 2
                            ElseIf p2.y > p1.y Then
                                ply = p1.y + (p2.y - p1.y) / 2
                            ElseIf p2.y = p1.y Then
                                ply = p1.y
                            End If
                        End If
                        ' In the uniform case the middle arrow has the same length as the end
                        ' arrows, and its start offset follows the same sign rule.
                        If gp_qinizi(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply + dimfreccia) 'punto di inizio asta centrale
                            vared = New G2dVettore(0, -dimfreccia)
                        ElseIf gp_qinizi(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(0, dimfreccia)
                        End If
                    End If
                End If
            ElseIf Abs(gp_qinizi(ind)) < Abs(gp_qfinal(ind)) Then 'carico lineare
                ' |qinizi| < |qfinal|: the start arrow is shorter than the end arrow, at 0.7 and
                ' 0.8 times dimfreccia plus 0.2 per step of n.
                n = n + 1
                ' The cap keeps the added length at most 8 * 0.2 = 1.6.
                If n > 8 Then n = 8
                If gp_qinizi(ind) > 0 Then
                    ' With dimfreccia 2 and n passed as 0, n becomes 1. The start arrow is then
                    ' 1.4 + 0.2 = 1.6 long, and the end arrow is 1.6 + 0.2 = 1.8.
                    pcarr = New G2dPunto(p1.x, p1.y + 0.7 * dimfreccia + n * 0.2) 'punto di inizio freccia
                    vdir = New G2dVettore(0, -0.7 * dimfreccia - n * 0.2)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(0, 0.7 * dimfreccia + n * 0.2)
                End If
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, caso finale > inizio
                    ' The end arrow takes its direction from gp_qfinal, not gp_qinizi. With mixed
                    ' signs the start and end arrows point opposite ways.
                    If gp_qfinal(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y + 0.8 * dimfreccia + n * 0.2) 'punto di inizio freccia
                        vend = New G2dVettore(0, -0.8 * dimfreccia - n * 0.2)
                    ElseIf gp_qfinal(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(0, 0.8 * dimfreccia + n * 0.2)
                    End If
                    If Abs(pend.x - pcarr.x) > 1 Then
                        pcim = pcarr.x + (pend.x - pcarr.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                        ' pcim is the midpoint of pcarr.x and pend.x, so the ratio is always 0.5
                        ' and ddf = 0.1 + start length. With the numbers above that is 1.6 + 0.1 =
                        ' 1.7, halfway between 1.6 and 1.8.
                        Dim ddf As Double = 0.2 * (pcim - pcarr.x) / (pend.x - pcarr.x) + (0.7 * dimfreccia + n * 0.2)
                        If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                            ply = TrovaySuperiore(pcim)
                        ElseIf gp_insery(ind) = 0 Then
                            If p1.y > p2.y Then
                                ply = p2.y + (p1.y - p2.y) / 2
                            ElseIf p2.y > p1.y Then
                                ply = p1.y + (p2.y - p1.y) / 2
                            ElseIf p2.y = p1.y Then
                                ply = p1.y
                            End If
                        End If
                        ' A middle arrow is built only when both values share a sign. Mixed signs
                        ' leave pared and vared unset, and the final drawing block skips the
                        ' middle arrow under the same condition.
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply + ddf)
                            vared = New G2dVettore(0, -ddf)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply)
                            vared = New G2dVettore(0, ddf)
                        End If
                    End If
                End If
            ElseIf Abs(gp_qinizi(ind)) > Abs(gp_qfinal(ind)) Then 'carico lineare, caso inizio > finale
                ' |qinizi| > |qfinal|: the step of n now shortens both arrows instead of
                ' lengthening them.
                n = n + 1
                If n > 8 Then n = 8
                If gp_qinizi(ind) > 0 Then
                    ' The start is 1.1 * dimfreccia - 0.2 n and the end is dimfreccia - 0.2 n.
                    ' With dimfreccia 2 and n = 1 the lengths are 2.0 and 1.8.
                    pcarr = New G2dPunto(p1.x, p1.y + 1.1 * dimfreccia - n * 0.2) 'punto di inizio freccia
                    vdir = New G2dVettore(0, -1.1 * dimfreccia + n * 0.2)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(0, 1.1 * dimfreccia - n * 0.2)
                End If
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, caso finale < inizio
                    If gp_qfinal(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y + dimfreccia - n * 0.2) 'punto di inizio freccia
                        vend = New G2dVettore(0, -dimfreccia + n * 0.2)
                    ElseIf gp_qfinal(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(0, dimfreccia - n * 0.2)
                    End If
                    If Abs(pend.x - pcarr.x) > 1 Then
                        pcim = pcarr.x + (pend.x - pcarr.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                        ' Here ddf = 0.1 + end length, 1.9 in that example, again between the two
                        ' end arrows.
                        Dim ddf As Double = 0.2 * (pcim - pcarr.x) / (pend.x - pcarr.x) + (dimfreccia - n * 0.2)
                        If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                            ply = TrovaySuperiore(pcim)
                        ElseIf gp_insery(ind) = 0 Then
                            If p1.y > p2.y Then
                                ply = p2.y + (p1.y - p2.y) / 2
                            ElseIf p2.y > p1.y Then
                                ply = p1.y + (p2.y - p1.y) / 2
                            ElseIf p2.y = p1.y Then
                                ply = p1.y
                            End If
                        End If
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply + ddf)
                            vared = New G2dVettore(0, -ddf)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply)
                            vared = New G2dVettore(0, ddf)
                        End If
                    End If
                End If
            End If
        ElseIf gp_dircar(ind) = DirezCarico.orizzontale Then
            '-> carico orizzontale
            If gp_qinizi(ind) = gp_qfinal(ind) Then
                ' Horizontal loads mirror the vertical case along x. Positive values start
                ' dimfreccia to the right of p1 and point left onto it; negative values start at
                ' p1 and point right.
                If gp_qinizi(ind) > 0 Then
                    pcarr = New G2dPunto(p1.x + dimfreccia, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(-dimfreccia, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(dimfreccia, 0)
                End If
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, finale
                    If gp_qfinal(ind) > 0 Then
                        pend = New G2dPunto(p2.x + dimfreccia, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-dimfreccia, 0)
                    ElseIf gp_qfinal(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(dimfreccia, 0)
                    End If
                    ' The arrows are spread along y here, so the middle arrow needs the ends more
                    ' than 1 unit apart vertically.
                    If Abs(pend.y - pcarr.y) > 1 Then
                        If Abs(p2.x - p1.x) > 0 Then
                            ' pcim uses p1.x and p2.x, not the shifted starts, so it is the
                            ' midpoint of the load points themselves.
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            ' When p1 and p2 share x, the middle point is their mid-height and no
                            ' profile lookup is made.
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                        End If
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            'con questa ottengo la coordinata x del punto inizio asta centrale
                            pared = New G2dPunto(pcim + dimfreccia, ply) 'punto di inizio asta centrale
                            vared = New G2dVettore(-dimfreccia, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(dimfreccia, 0)
                        End If
                    End If
                End If
            ElseIf Abs(gp_qinizi(ind)) < Abs(gp_qfinal(ind)) Then 'carico lineare
                ' |qinizi| < |qfinal| horizontally: the step per n is 0.5 instead of 0.2.
                n = n + 1
                If n > 8 Then n = 8
                If gp_qinizi(ind) > 0 Then
                    ' The start length is 0.5 * dimfreccia + 0.5 n and the end length is 0.75 *
                    ' dimfreccia + 0.5 n. With dimfreccia 2 and n = 1 they are 1.5 and 2.0.
                    pcarr = New G2dPunto(p1.x + 0.5 * dimfreccia + n * 0.5, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(-0.5 * dimfreccia - n * 0.5, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(0.5 * dimfreccia + n * 0.5, 0)
                End If
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, caso finale
                    If gp_qfinal(ind) > 0 Then
                        pend = New G2dPunto(p2.x + 0.75 * dimfreccia + n * 0.5, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-0.75 * dimfreccia - n * 0.5, 0)
                    ElseIf gp_qfinal(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(0.75 * dimfreccia + n * 0.5, 0)
                    End If
                    If Abs(pend.y - pcarr.y) > 1 Then
                        If Abs(p2.x - p1.x) > 0 Then
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                        End If
                        ' ddf interpolates along y, using pcarr.y = p1.y and pend.y = p2.y. At
                        ' mid-height the ratio is 0.5, giving 0.25 + 1.5 = 1.75 in the example. A
                        ' ply from TrovaySuperiore shifts the ratio with that height.
                        Dim ddf As Double = 0.5 * (ply - pcarr.y) / (pend.y - pcarr.y) + (0.5 * dimfreccia + n * 0.5)
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim + ddf, ply)
                            vared = New G2dVettore(-ddf, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(ddf, 0)
                        End If
                    End If
                End If
            ElseIf Abs(gp_qinizi(ind)) > Abs(gp_qfinal(ind)) Then 'carico lineare, caso inizio maggiore finale
                n = n + 1
                If n > 8 Then n = 8
                If gp_qinizi(ind) > 0 Then
                    ' |qinizi| > |qfinal|: the start is 1.25 * dimfreccia - 0.2 n and the end is
                    ' 1.15 * dimfreccia - 0.2 n. With dimfreccia 2 and n = 1 they are 2.3 and 2.1.
                    pcarr = New G2dPunto(p1.x + 1.25 * dimfreccia - n * 0.2, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(-1.25 * dimfreccia + n * 0.2, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(1.25 * dimfreccia - n * 0.2, 0)
                End If
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, caso finale
                    If gp_qfinal(ind) > 0 Then
                        pend = New G2dPunto(p2.x + 1.15 * dimfreccia - n * 0.2, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-1.15 * dimfreccia + n * 0.2, 0)
                    ElseIf gp_qfinal(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(1.15 * dimfreccia - n * 0.2, 0)
                    End If
                    If Abs(pend.y - pcarr.y) > 1 Then
                        If Abs(p2.x - p1.x) > 0 Then
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                        End If
                        ' At mid-height ddf = 0.1 + end length = 2.2 in that example, between the
                        ' two end arrows.
                        Dim ddf As Double = 0.2 * (ply - pcarr.y) / (pend.y - pcarr.y) + (1.15 * dimfreccia - n * 0.2)
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim + ddf, ply)
                            vared = New G2dVettore(-ddf, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(ddf, 0)
                        End If
                    End If
                End If
            End If
        ElseIf gp_dircar(ind) = DirezCarico.inclinato Then
            '-> carico inclinato 
            If gp_qinizi(ind) = gp_qfinal(ind) Then
                ' Inclined loads build every arrow as a horizontal vector anchored at the load
                ' point itself, then turn it. The sign only decides whether the unturned vector
                ' points left (positive) or right (negative).
                If gp_qinizi(ind) > 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(-dimfreccia, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(dimfreccia, 0)
                End If
                ' gp_inccar is in degrees and is converted to radians before turning, e.g. 90
                ' becomes PI/2. Every arrow of this load is turned by the same angle.
                vdir.Ruota(gp_inccar(ind) * PI / 180)
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, finale
                    If gp_qinizi(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-dimfreccia, 0)
                    ElseIf gp_qinizi(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(dimfreccia, 0)
                    End If
                    vend.Ruota(gp_inccar(ind) * PI / 180)
                    ' The middle arrow appears when the ends differ by more than 1 unit in x or in
                    ' y, since an inclined load may run along either axis.
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        If Abs(p2.x - p1.x) > 0 Then
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                        End If
                        ' In the uniform case the middle arrow also has length dimfreccia. It is
                        ' anchored at (pcim, ply) and turned like the others.
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply)
                            vared = New G2dVettore(-dimfreccia, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(dimfreccia, 0)
                        End If
                        vared.Ruota(gp_inccar(ind) * PI / 180)
                    End If
                End If
            ElseIf Abs(gp_qinizi(ind)) < Abs(gp_qfinal(ind)) Then 'carico lineare, caso finale maggiore inizio
                ' This branch does not cap n, so a large n keeps lengthening both arrows by 0.5
                ' per step.
                n = n + 1
                If gp_qinizi(ind) > 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    ' The start length is 0.5 * dimfreccia + 0.5 n and the end length is 0.75 *
                    ' dimfreccia + 0.5 n.
                    vdir = New G2dVettore(-0.5 * dimfreccia - n * 0.5, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(0.5 * dimfreccia + n * 0.5, 0)
                End If
                vdir.Ruota(gp_inccar(ind) * PI / 180)
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, qfinal(ind)
                    If gp_qinizi(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-0.75 * dimfreccia - n * 0.5, 0)
                    ElseIf gp_qinizi(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(0.75 * dimfreccia + n * 0.5, 0)
                    End If
                    vend.Ruota(gp_inccar(ind) * PI / 180)
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        Dim ddf As Double
                        If Abs(p2.x - p1.x) > 0 Then
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                            ' pcarr is p1 here, so the x ratio is exactly 0.5 and ddf = start +
                            ' 0.25. With dimfreccia 2 and n = 1 the start is 1.5, the end 2.0 and
                            ' the middle 1.75.
                            ddf = 0.5 * (pcim - pcarr.x) / (pend.x - pcarr.x) + (0.5 * dimfreccia + n * 0.5)
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                            ' With p1 and p2 on one vertical line the ratio is taken along y.
                            ' Because ply is the mid-height, the ratio is again 0.5 whichever
                            ' point is higher.
                            ddf = 0.5 * (ply - pcarr.y) / (pend.y - pcarr.y) + (0.5 * dimfreccia + n * 0.5)
                        End If
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply)
                            vared = New G2dVettore(-ddf, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(ddf, 0)
                        End If
                        vared.Ruota(gp_inccar(ind) * PI / 180)
                    End If
                End If
            ElseIf Abs(gp_qinizi(ind)) > Abs(gp_qfinal(ind)) Then 'carico lineare, caso qinizi(ind) maggiore qfinal(ind)
                ' |qinizi| > |qfinal|: the step per n is 0.3, and the cap at 8 applies again.
                n = n + 1
                If n > 8 Then n = 8
                If gp_qinizi(ind) > 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    ' The start length is 1.5 * dimfreccia - 0.3 n and the end length is 1.35 *
                    ' dimfreccia - 0.3 n. With dimfreccia 2 and n = 1 they are 2.7 and 2.4.
                    vdir = New G2dVettore(-1.5 * dimfreccia + n * 0.3, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(1.5 * dimfreccia - n * 0.3, 0)
                End If
                vdir.Ruota(gp_inccar(ind) * PI / 180)
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, qfinal(ind)
                    If gp_qinizi(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-1.35 * dimfreccia + n * 0.3, 0)
                    ElseIf gp_qinizi(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(1.35 * dimfreccia - n * 0.3, 0)
                    End If
                    vend.Ruota(gp_inccar(ind) * PI / 180)
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        Dim ddf As Double
                        If Abs(p2.x - p1.x) > 0 Then
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                            ' ddf = 0.3 * 0.5 + end length, so 0.15 + 2.4 = 2.55 in that example.
                            ddf = 0.3 * (pcim - pcarr.x) / (pend.x - pcarr.x) + (1.35 * dimfreccia - n * 0.3)
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                            ddf = 0.3 * (ply - pcarr.y) / (pend.y - pcarr.y) + (1.35 * dimfreccia - n * 0.3)
                        End If
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply)
                            vared = New G2dVettore(-ddf, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(ddf, 0)
                        End If
                        vared.Ruota(gp_inccar(ind) * PI / 180)
                    End If
                End If
            End If
            ' Inclined loads are drawn only when both values share a sign; mixed signs or a zero
            ' value add nothing for this direction. Positive loads pass False as the third
            ' argument and negative loads pass True.
            If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                'disegno le frecce per carichi positivi
                dis.AggiungiVettore(pcarr, vdir, False, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                If gp_tipcar(ind) = 1 Then
                    dis.AggiungiVettore(pend, vend, False, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                    ' This uses the same spread test as the point computation, so pared and vared
                    ' were assigned whenever this condition holds.
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        dis.AggiungiVettore(pared, vared, False, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                    End If
                    ' Order matters here: the arrows are added from pcarr and pend first,
                    ' then Sottrai is applied to both, and the joining segment uses the results.
                    ' The negative branch below calls no Sottrai and joins pcarr and pend as they
                    ' are.
                    pcarr.Sottrai(vdir)
                    pend.Sottrai(vend)
                    dis.AggiungiSegmento(pcarr, pend, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                End If
            ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                'disegno le frecce per carichi negativi
                dis.AggiungiVettore(pcarr, vdir, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                If gp_tipcar(ind) = 1 Then
                    dis.AggiungiVettore(pend, vend, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        dis.AggiungiVettore(pared, vared, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                    End If
                    dis.AggiungiSegmento(pcarr, pend, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                End If
            End If
        ElseIf gp_dircar(ind) = DirezCarico.normale Then
            '-> carico normale
            Dim lsp As G2dInsPunti
            ' The upper profile is fetched as a point list. The arrows are turned by the angle of
            ' the profile segment found under the load.
            lsp = TrovaLimiteSuperiore(True, True)
            Dim inclim As Double
            Dim i As Integer
            Dim ptemp As G2dPunto
            If gp_tipcar(ind) = 1 Then

                ' inclim starts at 0, which leaves the arrows horizontal when no segment
                ' qualifies. This includes a profile of fewer than two points, where the loop does
                ' not run.
                inclim = 0
                For i = 0 To lsp.Numero - 2 'controllo se il carico normale è ripetuto con un altro carico
                    ptemp = lsp.Punto(i)
                    ' A vertical profile segment within 0.15 of both p1.x and p2.x forces inclim
                    ' to 0 and stops the scan, overriding any angle set by an earlier segment.
                    If ptemp.x = lsp.Punto(i + 1).x And Abs(lsp.Punto(i).x - p1.x) <= 0.15 And Abs(lsp.Punto(i).x - p2.x) <= 0.15 Then
                        inclim = 0
                        Exit For
                    End If
                    ' Otherwise the segment must span both p1.x and p2.x. If several do, the last
                    ' one sets the angle.
                    If lsp.Punto(i).x <= p1.x And lsp.Punto(i).x <= p2.x And lsp.Punto(i + 1).x >= p1.x And lsp.Punto(i + 1).x >= p2.x Then
                        If lsp.Punto(i).y = lsp.Punto(i + 1).y Then
                            inclim = (PI / 2)
                        Else
                            ' The angle uses the signed slope, so rising and falling slopes turn
                            ' the arrow opposite ways. Flat ground gives PI/2, which turns the
                            ' horizontal arrow vertical. A 1:1 slope falling to the right gives PI/2 - PI/4 = PI/4.
                            inclim = (PI / 2) + Atan((lsp.Punto(i + 1).y - lsp.Punto(i).y) / (lsp.Punto(i + 1).x - lsp.Punto(i).x))
                        End If
                    End If
                Next
            ElseIf gp_tipcar(ind) = 0 Then
                ' For a concentrated load the same reset applies, but only p1 is tested.
                inclim = 0
                For i = 0 To lsp.Numero - 2 'controllo se il carico normale è ripetuto con un altro carico
                    ' For a concentrated load the segment only has to span p1, and the last one
                    ' that does sets inclim. A vertical segment exactly at p1.x gives dy / 0
                    ' = +/-Infinity, so inclim is PI or 0 there, a horizontal arrow as well.
                    If lsp.Punto(i).x <= p1.x And lsp.Punto(i + 1).x >= p1.x Then
                        If lsp.Punto(i).y = lsp.Punto(i + 1).y Then
                            inclim = (PI / 2)
                        Else
                            inclim = (PI / 2) + Atan((lsp.Punto(i + 1).y - lsp.Punto(i).y) / (lsp.Punto(i + 1).x - lsp.Punto(i).x))
                        End If
                    ElseIf lsp.Punto(i).x = lsp.Punto(i + 1).x And Abs(lsp.Punto(i).x - p1.x) <= 0.15 Then
                        inclim = 0
                        Exit For
                    End If
                Next
            End If
            ' From here the normal load repeats the inclined construction, with inclim in radians
            ' replacing the converted gp_inccar.
            If gp_qinizi(ind) = gp_qfinal(ind) Then 'carico uniforme o concentrato
                If gp_qinizi(ind) > 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(-dimfreccia, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(dimfreccia, 0)
                End If
                vdir.Ruota(inclim)
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, finale
                    If gp_qinizi(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-dimfreccia, 0)
                    ElseIf gp_qinizi(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(dimfreccia, 0)
                    End If
                    vend.Ruota(inclim)
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        If Abs(p2.x - p1.x) > 0 Then
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                        End If
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply)
                            vared = New G2dVettore(-dimfreccia, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(dimfreccia, 0)
                        End If
                        vared.Ruota(inclim)
                    End If
                End If
            ElseIf Abs(gp_qinizi(ind)) < Abs(gp_qfinal(ind)) Then 'carico lineare
                ' |qinizi| < |qfinal|: n is not capped here, and the step per n is 0.2.
                n = n + 1
                If gp_qinizi(ind) > 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    ' The start length is 0.5 * dimfreccia + 0.2 n and the end length is 0.6 *
                    ' dimfreccia + 0.2 n. With dimfreccia 2 and n = 1 they are 1.2 and 1.4.
                    vdir = New G2dVettore(-0.5 * dimfreccia - n * 0.2, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(0.5 * dimfreccia + n * 0.2, 0)
                End If
                vdir.Ruota(inclim)
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, qfinal(ind)
                    If gp_qinizi(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-0.6 * dimfreccia - n * 0.2, 0)
                    ElseIf gp_qinizi(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(0.6 * dimfreccia + n * 0.2, 0)
                    End If
                    vend.Ruota(inclim)
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        Dim ddf As Double
                        If Abs(p2.x - p1.x) > 0 Then
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                            ' With the midpoint ratio of 0.5, ddf = 0.1 + start length = 1.3 in
                            ' that example.
                            ddf = 0.2 * (pcim - pcarr.x) / (pend.x - pcarr.x) + (0.5 * dimfreccia + n * 0.2)
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                            ddf = 0.2 * (ply - pcarr.y) / (pend.y - pcarr.y) + (0.5 * dimfreccia + n * 0.2)
                        End If
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply)
                            vared = New G2dVettore(-ddf, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(ddf, 0)
                        End If
                        vared.Ruota(inclim)
                    End If
                End If
            ElseIf Abs(gp_qinizi(ind)) > Abs(gp_qfinal(ind)) Then 'carico qinizi(ind) maggiore qfinal(ind)
                ' |qinizi| > |qfinal|: n is capped at 8 again, and the step of n shortens both
                ' arrows.
                n = n + 1
                If n > 8 Then n = 8
                If gp_qinizi(ind) > 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    ' The start length is 1.4 * dimfreccia - 0.2 n and the end length is 1.3 *
                    ' dimfreccia - 0.2 n. With dimfreccia 2 and n = 1 they are 2.6 and 2.4.
                    vdir = New G2dVettore(-1.4 * dimfreccia + n * 0.2, 0)
                ElseIf gp_qinizi(ind) < 0 Then
                    pcarr = New G2dPunto(p1.x, p1.y) 'punto di inizio freccia
                    vdir = New G2dVettore(1.4 * dimfreccia - n * 0.2, 0)
                End If
                vdir.Ruota(inclim)
                If gp_tipcar(ind) = 1 Then 'carico lineare e uniforme, qfinal(ind)
                    If gp_qinizi(ind) > 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(-1.3 * dimfreccia + n * 0.2, 0)
                    ElseIf gp_qinizi(ind) < 0 Then
                        pend = New G2dPunto(p2.x, p2.y) 'punto di inizio freccia
                        vend = New G2dVettore(1.3 * dimfreccia - n * 0.2, 0)
                    End If
                    vend.Ruota(inclim)
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        Dim ddf As Double
                        If Abs(p2.x - p1.x) > 0 Then
                            pcim = p1.x + (p2.x - p1.x) / 2 'calcolo del punto passante per l'asta della freccia centrale
                            If gp_insery(ind) = 1 Or gp_inserx(ind) = 1 Then
                                ply = TrovaySuperiore(pcim)
                            ElseIf gp_insery(ind) = 0 Then
                                If p1.y > p2.y Then
                                    ply = p2.y + (p1.y - p2.y) / 2
                                ElseIf p2.y > p1.y Then
                                    ply = p1.y + (p2.y - p1.y) / 2
                                ElseIf p2.y = p1.y Then
                                    ply = p1.y
                                End If
                            End If
                            ' ddf = 0.1 + end length = 2.5 in that example, between the two end
                            ' arrows.
                            ddf = 0.2 * (pcim - pcarr.x) / (pend.x - pcarr.x) + (1.3 * dimfreccia - n * 0.2)
                        ElseIf Abs(p2.x - p1.x) = 0 Then
                            pcim = p1.x 'calcolo del punto passante per l'asta della freccia centrale
                            ply = Min(p1.y, p2.y) + Abs(p2.y - p1.y) / 2
                            ddf = 0.2 * (ply - pcarr.y) / (pend.y - pcarr.y) + (1.3 * dimfreccia - n * 0.2)
                        End If
                        If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                            pared = New G2dPunto(pcim, ply)
                            vared = New G2dVettore(-ddf, 0)
                        ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                            pared = New G2dPunto(pcim, ply) 'punto di inizio freccia
                            vared = New G2dVettore(ddf, 0)
                        End If
                        vared.Ruota(inclim)
                    End If
                End If
            End If
            ' As in the inclined block, nothing is drawn unless both values share a sign.
            If gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Then
                'disegno le frecce per carichi positivi
                dis.AggiungiVettore(pcarr, vdir, False, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                If gp_tipcar(ind) = 1 Then
                    dis.AggiungiVettore(pend, vend, False, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        dis.AggiungiVettore(pared, vared, False, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                    End If
                    ' Same order as the inclined block: both arrows are added before their start
                    ' points are shifted by their own vectors for the joining segment.
                    pcarr.Sottrai(vdir)
                    pend.Sottrai(vend)
                    dis.AggiungiSegmento(pcarr, pend, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                End If
            ElseIf gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0 Then
                'disegno le frecce per carichi negativi
                dis.AggiungiVettore(pcarr, vdir, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                If gp_tipcar(ind) = 1 Then
                    dis.AggiungiVettore(pend, vend, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                    If Abs(pend.x - pcarr.x) > 1 Or Abs(pend.y - pcarr.y) > 1 Then
                        dis.AggiungiVettore(pared, vared, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                    End If
                    dis.AggiungiSegmento(pcarr, pend, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                End If
            End If
        End If
        ' Vertical and horizontal loads are drawn here for any sign, always with True as the third
        ' argument.
        If gp_dircar(ind) = DirezCarico.orizzontale Or gp_dircar(ind) = DirezCarico.verticale Then
            dis.AggiungiVettore(pcarr, vdir, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
            If gp_tipcar(ind) = 1 Then
                dis.AggiungiVettore(pend, vend, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                ' The middle arrow is added only under the conditions that assigned pared and
                ' vared. Both values must share a sign, and the ends must be more than 1 unit
                ' apart across the arrow direction: in x for vertical loads, in y for horizontal
                ' ones.
                If (gp_qinizi(ind) > 0 And gp_qfinal(ind) > 0 Or gp_qinizi(ind) < 0 And gp_qfinal(ind) < 0) AndAlso _
                   ((gp_dircar(ind) = DirezCarico.verticale And Abs(pend.x - pcarr.x) > 1) Or _
                    (gp_dircar(ind) = DirezCarico.orizzontale And Abs(pend.y - pcarr.y) > 1)) Then
                    dis.AggiungiVettore(pared, vared, True, "", align, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
                End If
                ' The segment joins pcarr and pend without shifting them. For positive values
                ' these are the arrow starts offset from the load points; for negative values they
                ' are the load points themselves.
                dis.AggiungiSegmento(pcarr, pend, String.Format("|tipo={0}|indice={1}|", "carico", ind), gp_colcar(ind))
            End If
        End If
    End Sub

#End Region


End Module
