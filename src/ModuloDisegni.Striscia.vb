' These routines draw one strip, selected by istr, from module-level arrays: gp_npolig gives its
' polygon count, gp_nverpol each polygon's vertex count, and gp_xverpol/gp_yverpol the vertices.
' Vertices 0 and 1 of the last polygon act as the lower corners. The upper corners come from the
' first polygon, picked by its vertex count, by height tests and, for triangles, by a comparison
' with gp_ysupal. DisegnaTipoStriscia shifts the strip so its lower-left corner sits at (x0, y0)
' and adds fills, numbered corner labels and dimensions. EvidenziaStriscia uses the raw
' coordinates to outline the same corners on a highlight layer.
Imports NortaDex.Module1
Imports OmniaIS.G2d
Partial Public Module ModuloDisegni

    ''' <summary>
    ''' Draws every polygon of strip istr as a filled, translated shape, then labels the corners 1
    ''' to 4 and dimensions the vertical sides whose height passes the tests below.
    ''' </summary>
    Public Sub DisegnaTipoStriscia(ByVal istr As Integer, ByVal x0 As Double, ByVal y0 As Double, ByVal dis As OmniaIS.ICadDisegno)
        ' Go by the constructor arguments, not the variable names: allinSottoSx, for example, is
        ' right/bottom.
        Dim allinSopra As New OmniaIS.G2d.Allineamento(OmniaIS.G2d.AllinOriz.centro, OmniaIS.G2d.AllinVert.Basso)
        Dim allinSopraDx As New OmniaIS.G2d.Allineamento(OmniaIS.G2d.AllinOriz.destra, OmniaIS.G2d.AllinVert.Alto)
        Dim allinSottoSx As New OmniaIS.G2d.Allineamento(OmniaIS.G2d.AllinOriz.destra, OmniaIS.G2d.AllinVert.Basso)
        Dim allinSottoDx As New OmniaIS.G2d.Allineamento(OmniaIS.G2d.AllinOriz.centro, OmniaIS.G2d.AllinVert.Alto)
        ' The layer is cleared after it is activated, so each call replaces the previous strip
        ' instead of adding to it.
        dis.Livelli.Attiva("Striscia")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Striscia") = True
        dis.Stili.AttivaStileRetino("Nascosto")

        Dim lato, perim As Double
        '-------  Struttura del contorno della striscia
        Dim ix, jv As Integer
        Dim xg, yg As Double
        Dim poli As OmniaIS.G2dPoligono
        Dim ax0, ay0 As Double
        Dim pt0, ptBase As OmniaIS.G2dPunto
        Dim stileScrittaSimb As OmniaIS.CadStileTesto
        Dim stileQuotaLarga As OmniaIS.CadStileQuota
        Dim tratto As OmniaIS.CadStileTratto
        Dim riempCandeggiato, riempNastroA, riempNastroB, riempNastroC As OmniaIS.CadStileRetino
        ' The line thickness starts at 0.005 and is reset to perim/10 once the perimeter is known.
        tratto = dis.Stili.AggiungiStileTratto(0.005F, True)
        ' Four hatch styles are built up front. The loop below activates them through their
        ' Indice, one polygon at a time.
        riempCandeggiato = dis.Stili.AggiungiStileRetino(False)
        With riempCandeggiato
            .UsaRiempimento = True
            .Riempimento.Tipo = OmniaIS.CadDatiTinta.TipoRetino.candeggiato
            .Riempimento.MotivoStile = OmniaIS.CadDatiTinta.StileMotivo.candeggiato1
            .Riempimento.MotivoColore = Color.Red
        End With
        riempNastroA = dis.Stili.AggiungiStileRetino(False)
        With riempNastroA
            .UsaRiempimento = True
            .Riempimento.Tipo = OmniaIS.CadDatiTinta.TipoRetino.candeggiato
            .Riempimento.MotivoStile = OmniaIS.CadDatiTinta.StileMotivo.nastro1
            .Riempimento.MotivoColore = Color.Red
        End With
        riempNastroB = dis.Stili.AggiungiStileRetino(False)
        With riempNastroB
            .UsaRiempimento = True
            .Riempimento.Tipo = OmniaIS.CadDatiTinta.TipoRetino.candeggiato
            .Riempimento.MotivoStile = OmniaIS.CadDatiTinta.StileMotivo.nastrobagnato1
            .Riempimento.MotivoColore = Color.LightBlue
        End With
        riempNastroC = dis.Stili.AggiungiStileRetino(False)
        With riempNastroC
            .UsaRiempimento = True
            .Riempimento.Tipo = OmniaIS.CadDatiTinta.TipoRetino.candeggiato
            .Riempimento.MotivoStile = OmniaIS.CadDatiTinta.StileMotivo.nastro4
            .Riempimento.MotivoColore = Color.Yellow
        End With
        ' The reference point is vertex 0 of the last polygon. Subtracting it from every vertex
        ' puts that corner exactly at (x0, y0).
        ax0 = gp_xverpol(istr, gp_npolig(istr) - 1, 0)
        ay0 = gp_yverpol(istr, gp_npolig(istr) - 1, 0)
        poli = New OmniaIS.G2dPoligono
        perim = 0
        For ix = 0 To gp_npolig(istr) - 1
            ' Each polygon gets a new object sized to its own vertex count, so the instance made
            ' just above is replaced on the first pass.
            poli = New OmniaIS.G2dPoligono(gp_nverpol(istr, ix))
            For jv = 0 To gp_nverpol(istr, ix) - 1
                ' Example: with a reference point of (10, 5) and (x0, y0) = (100, 200), the vertex
                ' (12, 8) is drawn at (102, 203).
                xg = x0 + gp_xverpol(istr, ix, jv) - ax0
                yg = y0 + gp_yverpol(istr, ix, jv) - ay0
                poli.Vertice(jv) = New OmniaIS.G2dPunto(xg, yg)
            Next
            perim += poli.Perimetro()
            ' When gp_punterpol is above 70 and at most 90, the yellow style is used. Otherwise
            ' polygons alternate between the bleached style (even index) and the red ribbon (odd
            ' index). A true gp_bagnatpol overrides all of these with the light-blue style and a
            ' blue outline.
            If gp_punterpol(istr, ix) > 70 And gp_punterpol(istr, ix) <= 90 Then
                dis.Stili.AttivaStileRetino(riempNastroC.Indice)
            ElseIf ix Mod 2 = 0 Then
                dis.Stili.AttivaStileRetino(riempCandeggiato.Indice)
            Else
                dis.Stili.AttivaStileRetino(riempNastroA.Indice)
            End If
            If gp_bagnatpol(istr, ix) = False Then
                dis.AggiungiPoligono(poli, , Color.Red)
            Else
                dis.Stili.AttivaStileRetino(riempNastroB.Indice)
                dis.AggiungiPoligono(poli, , Color.Blue)
            End If
        Next ix
        ' The guard skips zero-length input. With perim 3 the line becomes 0.3 thick, the text and
        ' arrow size 6, and the dimension offset 0.1.
        If perim > 0 Then
            tratto.Tratto.Spessore = CType(perim / 10, Single)
        End If

        '------- simboli dei punti istremi striscia 1 e 2
        Dim lato1 As Boolean = False
        If perim > 0 Then
            ' Text and dimension styles are created only when the perimeter is positive. All label
            ' sizes scale with it.
            stileScrittaSimb = dis.Stili.AggiungiStileTesto(CType(perim * 2, Single), "Arial", True)
            stileQuotaLarga = dis.Stili.AggiungiStileQuota(CType(perim * 2, Single), "Arial", True)
            stileQuotaLarga.DimensioniPuntaFreccia = CType(perim * 2, Single)
            stileQuotaLarga.Linea.Spessore = CType(perim / 10, Single)
            stileQuotaLarga.StilePuntaFreccia = OmniaIS.Cad.TipoPuntaFreccia.nessuna
        End If
        pt0 = New OmniaIS.G2dPunto(x0, y0)
        ' pt0 is the translated reference vertex, so it always equals (x0, y0).
        dis.AggiungiTesto(pt0, "1", , allinSottoSx, , Color.Red)
        ' ptBase is vertex 1 of the last polygon, translated the same way.
        ptBase = New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, gp_npolig(istr) - 1, 1) - ax0, y0 + gp_yverpol(istr, gp_npolig(istr) - 1, 1) - ay0)
        dis.AggiungiTesto(ptBase, "2", , allinSottoSx, , Color.Red)
        ' For a four-vertex first polygon, vertex 2 is tried as corner 3 above ptBase. It counts
        ' only if it is more than 0.001 higher.
        If gp_nverpol(istr, 0) = 4 Then
            Dim ptSuperSin As New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, 0, 2) - ax0, y0 + gp_yverpol(istr, 0, 2) - ay0)
            If ptSuperSin.y - ptBase.y > 0.001 Then
                dis.AggiungiTesto(ptSuperSin, "3", , allinSopraDx, , Color.Red)
                lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(ptBase, ptSuperSin))
                ' The dimension text is the side length times 100, shown with one decimal place: a
                ' length of 1.234 gives 123.4.
                dis.AggiungiQuota(ptBase, ptSuperSin, ptBase.Traslato(perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSopra)
                lato1 = True
            End If
            ' When corner 3 was found above ptBase, vertex 3 becomes corner 4 above pt0. Its
            ' dimension is offset to the left by perim/30.
            If lato1 = True Then
                Dim ptSuperDex As New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, 0, 3) - ax0, y0 + gp_yverpol(istr, 0, 3) - ay0)
                If ptSuperDex.y - pt0.y > 0.001 Then
                    dis.AggiungiTesto(ptSuperDex, "4", , allinSopraDx, , Color.Red)
                    lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(pt0, ptSuperDex))
                    dis.AggiungiQuota(pt0, ptSuperDex, pt0.Traslato(-perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSottoDx)
                End If
            Else
                ' If vertex 2 was not higher than ptBase, vertex 3 is labelled 3 and dimensioned
                ' from pt0 instead. No corner 4 is drawn.
                Dim ptSuperDex As New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, 0, 3) - ax0, y0 + gp_yverpol(istr, 0, 3) - ay0)
                dis.AggiungiTesto(ptSuperDex, "3", , allinSopraDx, , Color.Red)
                lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(pt0, ptSuperDex))
                dis.AggiungiQuota(pt0, ptSuperDex, pt0.Traslato(perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSopra)
            End If
        ElseIf gp_nverpol(istr, 0) = 3 Then
            ' For a triangle, the y stored at index gp_nverpol (one past the last vertex) is
            ' compared with gp_ysupal within 0.001. The result chooses which vertex is tried as
            ' corner 3: the last one or the one before it.
            If Math.Abs(gp_yverpol(istr, 0, gp_nverpol(istr, 0)) - gp_ysupal(istr)) < 0.001 Then
                Dim ptSuperSin As New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 1) - ax0, y0 + gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 1) - ay0)
                If ptSuperSin.y - ptBase.y > 0.001 Then
                    dis.AggiungiTesto(ptSuperSin, "3", , allinSopraDx, , Color.Red)
                    lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(ptBase, ptSuperSin))
                    dis.AggiungiQuota(ptBase, ptSuperSin, ptBase.Traslato(perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSopra)
                    lato1 = True
                End If
            Else
                Dim ptSuperSin As New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 2) - ax0, y0 + gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 2) - ay0)
                If ptSuperSin.y - ptBase.y > 0.001 Then
                    dis.AggiungiTesto(ptSuperSin, "3", , allinSopraDx, , Color.Red)
                    lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(ptBase, ptSuperSin))
                    dis.AggiungiQuota(ptBase, ptSuperSin, ptBase.Traslato(perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSopra)
                    lato1 = True
                End If
            End If
            ' The same gp_ysupal test picks corner 4: vertex 0 when it matches, otherwise the last
            ' vertex. It is drawn only if it lies more than 0.001 above pt0.
            If lato1 = True Then
                If Math.Abs(gp_yverpol(istr, 0, gp_nverpol(istr, 0)) - gp_ysupal(istr)) < 0.001 Then
                    Dim ptSuperDex As New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, 0, 0) - ax0, y0 + gp_yverpol(istr, 0, 0) - ay0)
                    If ptSuperDex.y - pt0.y > 0.001 Then
                        dis.AggiungiTesto(ptSuperDex, "4", , allinSopraDx, , Color.Red)
                        lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(pt0, ptSuperDex))
                        dis.AggiungiQuota(pt0, ptSuperDex, pt0.Traslato(-perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSottoDx)
                    End If
                Else
                    Dim ptSuperDex As New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 1) - ax0, y0 + gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 1) - ay0)
                    If ptSuperDex.y - pt0.y > 0.001 Then
                        dis.AggiungiTesto(ptSuperDex, "4", , allinSopraDx, , Color.Red)
                        lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(pt0, ptSuperDex))
                        dis.AggiungiQuota(pt0, ptSuperDex, pt0.Traslato(-perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSottoDx)
                    End If
                End If
            Else
                ' If no corner 3 rose above ptBase, vertex 2 is labelled 3. It is dimensioned from
                ' ptBase or pt0 only when it lies on the same vertical line, within 0.01 in x.
                Dim ptSuperDex As New OmniaIS.G2dPunto(x0 + gp_xverpol(istr, 0, 2) - ax0, y0 + gp_yverpol(istr, 0, 2) - ay0)
                dis.AggiungiTesto(ptSuperDex, "3", , allinSopraDx, , Color.Red)
                If Math.Abs(ptBase.x - ptSuperDex.x) < 0.01 Then
                    lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(ptBase, ptSuperDex))
                    dis.AggiungiQuota(ptBase, ptSuperDex, ptBase.Traslato(perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSopra)
                End If
                If Math.Abs(pt0.x - ptSuperDex.x) < 0.01 Then
                    lato = Math.Sqrt(OmniaIS.G2d.DistanzaPuntoPunto2(pt0, ptSuperDex))
                    dis.AggiungiQuota(pt0, ptSuperDex, pt0.Traslato(-perim / 30, 0), , String.Format("{0:n1}", lato * 100), allinSottoDx)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Outlines strip istr on its own layer using the same corner choices as DisegnaTipoStriscia,
    ''' but without translating the coordinates.
    ''' </summary>
    Public Sub EvidenziaStriscia(ByVal istr As Integer, ByVal dis As OmniaIS.ICadDisegno)
        If dis Is Nothing Then Exit Sub
        dis.Livelli.Attiva("SuperficiFS")
        dis.SvuotaLivelloAttivo()

        ' Both layers are cleared before the gp_evidoff check, so turning the highlight off still
        ' removes any earlier highlight.
        dis.Livelli.Attiva("StrisciaEvidenziata")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("StrisciaEvidenziata") = True
        dis.Stili.AttivaStileRetino("Nascosto")

        If gp_evidoff = True Then
            dis.Livelli.StatoVisibile("StrisciaEvidenziata") = False
            Exit Sub
        End If

        '------- punto di sinistra base
        Dim ptSinBase As New OmniaIS.G2dPunto(gp_xverpol(istr, gp_npolig(istr) - 1, 0), gp_yverpol(istr, gp_npolig(istr) - 1, 0))
        Dim ptDexBase As New OmniaIS.G2dPunto(gp_xverpol(istr, gp_npolig(istr) - 1, 1), gp_yverpol(istr, gp_npolig(istr) - 1, 1))
        '------- punto di sinistra superiore
        Dim ptSinSup As OmniaIS.G2dPunto = Nothing
        Dim lato1 As Boolean = False
        Dim ptDexSup As OmniaIS.G2dPunto = Nothing
        ' The branches mirror the corner selection in DisegnaTipoStriscia. lato1 records whether a
        ' fourth corner is used.
        If gp_nverpol(istr, 0) = 4 Then
            ptSinSup = New OmniaIS.G2dPunto(gp_xverpol(istr, 0, 2), gp_yverpol(istr, 0, 2))
            If ptSinSup.y - ptDexBase.y > 0.001 Then
                lato1 = True
            End If
            If lato1 = True Then
                ptDexSup = New OmniaIS.G2dPunto(gp_xverpol(istr, 0, 3), gp_yverpol(istr, 0, 3))
                If ptDexSup.y - ptSinBase.y > 0.001 Then
                    lato1 = True
                End If
            Else
                ptSinSup = New OmniaIS.G2dPunto(gp_xverpol(istr, 0, 3), gp_yverpol(istr, 0, 3))
            End If

        ElseIf gp_nverpol(istr, 0) = 3 Then
            If Math.Abs(gp_yverpol(istr, 0, gp_nverpol(istr, 0)) - gp_ysupal(istr)) < 0.001 Then
                ptSinSup = New OmniaIS.G2dPunto(gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 1), gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 1))
                If ptSinSup.y - ptDexBase.y > 0.001 Then
                    lato1 = True
                End If
            Else
                ptSinSup = New OmniaIS.G2dPunto(gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 2), gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 2))
                If ptSinSup.y - ptDexBase.y > 0.001 Then
                    lato1 = True
                End If
            End If
            If lato1 = True Then
                If Math.Abs(gp_yverpol(istr, 0, gp_nverpol(istr, 0)) - gp_ysupal(istr)) < 0.001 Then
                    ptDexSup = New OmniaIS.G2dPunto(gp_xverpol(istr, 0, 0), gp_yverpol(istr, 0, 0))
                Else
                    ptDexSup = New OmniaIS.G2dPunto(gp_xverpol(istr, 0, gp_nverpol(istr, 0) - 1), gp_yverpol(istr, 0, gp_nverpol(istr, 0) - 1))
                End If
            Else
                ptSinSup = New OmniaIS.G2dPunto(gp_xverpol(istr, 0, 2), gp_yverpol(istr, 0, 2))
            End If
        End If

        Dim poli As OmniaIS.G2dPoligono
        ' The highlight fill and line width come from gp_col_evidenz and gp_spe_evidenz, not from
        ' the strip's size.
        Dim riempEvid As OmniaIS.CadStileRetino = dis.Stili.AggiungiStileRetino(True)
        With riempEvid
            .UsaRiempimento = True
            .Riempimento.Tipo = OmniaIS.CadDatiTinta.TipoRetino.candeggiato
            .Riempimento.MotivoColore = gp_col_evidenz
            .Riempimento.MotivoStile = OmniaIS.CadDatiTinta.StileMotivo.nastro1
        End With
        Dim tratto As OmniaIS.CadStileTratto = dis.Stili.AggiungiStileTratto(CType(gp_spe_evidenz, Single), True)
        ' Vertices are added in the order lower-left, lower-right, upper corner 3, upper corner 4,
        ' and the polygon follows that order. With three corners the shape is a triangle.
        If lato1 = True Then
            poli = New OmniaIS.G2dPoligono(4)
            poli.Vertice(0) = ptSinBase
            poli.Vertice(1) = ptDexBase
            poli.Vertice(2) = ptSinSup
            poli.Vertice(3) = ptDexSup
        Else
            poli = New OmniaIS.G2dPoligono(3)
            poli.Vertice(0) = ptSinBase
            poli.Vertice(1) = ptDexBase
            poli.Vertice(2) = ptSinSup
        End If
        ' The outline is drawn in the highlight colour on the StrisciaEvidenziata layer, which is
        ' left active.
        dis.AggiungiPoligono(poli, , gp_col_evidenz)

    End Sub


End Module
