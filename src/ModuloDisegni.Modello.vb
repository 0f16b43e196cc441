' Builds the slope cross-section drawing on an ICadDisegno from the program's global arrays.
' DisegnaTutto switches to a named layer, then adds that layer's content in a fixed sequence:
' scale, strata, water table, block elements for each structure list, loads, then the optional
' axes and vertex marks and labels selected in OpzioniDisegnoPendio. The DisegnaTipo routines each
' draw one sample shape for the record at index ind, anchored at (x0, y0), and label its
' dimensions with lengths multiplied by 100. Mark, text and ruler sizes come from the extent
' returned by ModuleStrati.CalcolaLimiti, with a 0..50 by 0..20 extent used whenever that call
' returns False. Hatch, line and dimension styles are added to dis.Stili just before the shapes
' that follow them, so the order of those calls within each routine matters.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports OmniaIS
Imports OmniaIS.Cad
Imports OmniaIS.CadDatiTinta

Partial Module ModuloDisegni

    ''' <summary>
    ''' Draws a stepped block of gp_grangr(ind) steps, each gp_grahgr high with a tread of
    ''' gp_graxgr, rotated by gp_grainc degrees about (x0, y0), plus a base dimension and a height
    ''' dimension. The outline goes up the back face, across the top tread and then down the steps
    ''' to the base. Example with 3 steps, height 0.5, tread 1 and origin (0,0): vertices (0,0),
    ''' (0,1.5), (1,1.5), (1,1), (2,1), (2,0.5), (3,0.5), (3,0).
    ''' </summary>
    Public Sub DisegnaTipoGradone(ByVal ind As Integer, ByVal x0 As Double, ByVal y0 As Double, ByVal dis As ICadDisegno)

        Dim qta As G2d.Allineamento
        Dim d As Double
        Dim i As Integer
        Dim r As Integer

        ' r counts the vertices beyond the first four, two for each step after the first; a single
        ' step gives r = 0 and a plain rectangle.
        r = 2 * (gp_grangr(ind) - 1)


        Dim ga0 As New G2dPunto(x0, y0)
        ' The back face rises to the full height of all steps, gp_grahgr times gp_grangr.
        Dim ga1 As New G2dPunto(ga0.x, ga0.y + gp_grahgr(ind) * gp_grangr(ind))
        Dim ga2 As New G2dPunto(ga0.x + gp_graxgr(ind), ga1.y)
        ' ga3 closes the top tread one step height below the top.
        Dim ga3 As New G2dPunto(ga2.x, ga0.y + gp_grahgr(ind) * (gp_grangr(ind) - 1))

        Dim p As G2dPoligono
        Dim m As Integer

        Dim p0 As G2dPunto
        Dim p1 As G2dPunto
        Dim p2 As G2dPunto
        Dim p3 As G2dPunto
        Dim p4 As G2dPunto
        Dim p5 As G2dPunto
        Dim p6 As G2dPunto

        Dim rs As CadStileRetino = dis.Stili.AggiungiStileRetino(True)
        rs.UsaRiempimento = True
        rs.Riempimento.Tipo = TipoRetino.Singolo
        rs.Riempimento.Piastrella = Risorse.NomeImmagine.modello12
        rs.Riempimento.PiastrellaScala = 0.2

        Dim ts As CadStileTratto = dis.Stili.AggiungiStileTratto(0.7, True)
        Dim ps As CadStileQuota

        p = New G2dPoligono(4 + r)
        p.Vertice(0) = ga0
        p.Vertice(1) = ga1
        p.Vertice(2) = ga2
        p.Vertice(3) = ga3

        ' Each pass descends one step: the first vertex moves one more tread to the right at the
        ' current level, the second drops one step height. Since m equals gp_grangr - 1 - i after
        ' the decrement, the x offset from ga3 is (i + 1) treads, and the last vertex lands back
        ' at y0.
        If gp_grangr(ind) > 1 Then
            m = gp_grangr(ind)
            ' gradini
            For i = 0 To r \ 2 - 1
                m = m - 1
                p.Vertice(3 + 2 * i + 1) = New G2dPunto(ga3.x + gp_graxgr(ind) * (gp_grangr(ind) - m), ga0.y + gp_grahgr(ind) * (gp_grangr(ind) - 1 - i))
                p.Vertice(3 + 2 * i + 2) = New G2dPunto(ga3.x + gp_graxgr(ind) * (gp_grangr(ind) - m), ga0.y + gp_grahgr(ind) * (gp_grangr(ind) - 2 - i))
            Next
        End If


        Dim ddy As Double
        ddy = gp_grahgr(ind) / 3
        p0 = p.Vertice(0)
        ' The last vertex is the base end of the lowest step, so p0 to p1 spans the whole base.
        p1 = p.Vertice(p.NumVertici - 1)
        p2 = p.Vertice(0)
        ' p3 lies a third of a step height below the base and sets where the base dimension line
        ' is drawn.
        p3 = p2.Traslato(0, -ddy)
        p4 = p.Vertice(0)
        ' p5 is the top of the back face; p6, a third of a step height to its left, positions the
        ' height dimension.
        p5 = New G2dPunto(p.Vertice(0).x, p.Vertice(1).y)
        p6 = p5.Traslato(-ddy, 0)

        ' The rotation is about ga0, and every dimension point is pushed through the same
        ' transform so the dimensions stay on the rotated outline; p2 only serves to derive p3
        ' before rotation.
        Dim tr As New G2dTrasf(gp_grainc(ind) * Math.PI / 180, ga0.x, ga0.y)
        p.Trasforma(tr)
        p0 = tr.Trasforma(p0)
        p1 = tr.Trasforma(p1)
        p3 = tr.Trasforma(p3)
        p4 = tr.Trasforma(p4)
        p5 = tr.Trasforma(p5)
        p6 = tr.Trasforma(p6)
        dis.AggiungiPoligono(p, "", gp_gracol(ind))

        ' quote
        ps = dis.Stili.AggiungiStileQuota(3, "Arial", True)
        ps.StilePuntaFreccia = TipoPuntaFreccia.Barretta0_75
        qta = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Alto)
        ' Distances are measured after rotation, which preserves lengths; a base of 3 is labelled
        ' 300.0, formatted with the current culture's separators.
        d = Math.Sqrt(G2d.DistanzaPuntoPunto2(p0, p1))
        dis.AggiungiQuota(p0, p1, p3, TipoQuota.HV, String.Format("{0:n1}", d * 100), qta, "", Color.Black)

        qta = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso)
        d = Math.Sqrt(G2d.DistanzaPuntoPunto2(p4, p5))
        dis.AggiungiQuota(p4, p5, p6, TipoQuota.HV, String.Format("{0:n1}", d * 100), qta, "", Color.Black)

    End Sub

    ''' <summary>
    ''' Draws a reinforced earth body of gp_ternel(ind) layers, each gp_terint high, on a base
    ''' gp_terlun long, with the face leaning back by gp_terinc degrees. Both sides shift left by
    ''' gp_terint times tan(beta) per layer, so every layer keeps the base width. Gray lines then
    ''' separate the layers, and two dimensions give the face length and the top width.
    ''' </summary>
    Public Sub DisegnaTipoTerraRinf(ByVal ind As Integer, ByVal x0 As Double, ByVal y0 As Double, ByVal dis As ICadDisegno)

        Dim qta As G2d.Allineamento
        Dim d As Double
        Dim i As Integer

        Dim beta As Double = gp_terinc(ind) * Math.PI / 180

        Dim ga0 As New G2dPunto(x0, y0)
        ' ga1 and ga2 are the left and right ends of the first layer's top edge.
        Dim ga1 As New G2dPunto(x0 - gp_terint(ind) * Math.Tan(beta), y0 + gp_terint(ind))
        Dim ga2 As New G2dPunto(x0 + gp_terlun(ind) - gp_terint(ind) * Math.Tan(beta), y0 + gp_terint(ind))
        Dim ga3 As New G2dPunto(x0 + gp_terlun(ind), y0)

        Dim p As G2dPoligono
        Dim m As Integer

        Dim p0 As G2dPunto
        Dim p1 As G2dPunto
        Dim p2 As G2dPunto
        Dim p3 As G2dPunto
        Dim p4 As G2dPunto
        Dim p5 As G2dPunto

        Dim rs As CadStileRetino = dis.Stili.AggiungiStileRetino(True)
        rs.UsaRiempimento = True
        rs.Riempimento.Tipo = TipoRetino.Singolo
        rs.Riempimento.Piastrella = Risorse.NomeImmagine.modello03
        rs.Riempimento.PiastrellaScala = 0.1

        Dim ts As CadStileTratto = dis.Stili.AggiungiStileTratto(0.7, True)
        Dim ps As CadStileQuota

        ' The outline holds nel + 1 points on the left side (indexes 0..nel, bottom to top) and
        ' nel + 1 on the right side (indexes nel+1..2nel+1, top to bottom), so 2 + m vertices in
        ' all.
        m = 2 * gp_ternel(ind)
        p = New G2dPoligono(2 + m)
        p.Vertice(0) = ga0
        p.Vertice(1) = ga1

        If gp_ternel(ind) > 1 Then
            'lati trapezio
            For i = 0 To gp_ternel(ind) - 2
                ' Left side points for levels 2 to nel, each stored at the index equal to its
                ' level.
                p.Vertice(2 + i) = New G2dPunto(x0 - (i + 2) * gp_terint(ind) * Math.Tan(beta), y0 + (i + 2) * gp_terint(ind))
            Next
            ' Right side points from the top level down to level 2; index 1 + 2nel - i puts the
            ' top level right after the top-left vertex. Example with nel = 2: indexes 0..5 hold
            ' left levels 0, 1, 2 and right levels 2, 1, 0.
            For i = gp_ternel(ind) To 2 Step -1
                p.Vertice(1 + 2 * gp_ternel(ind) - i) = New G2dPunto(x0 + gp_terlun(ind) - i * gp_terint(ind) * Math.Tan(beta), y0 + i * gp_terint(ind))
            Next
        End If

        ' These are the right points of level 1 and level 0; with nel = 1 they follow the two left
        ' points directly and the outline is one parallelogram.
        p.Vertice(m) = ga2
        p.Vertice(1 + m) = ga3

        dis.AggiungiPoligono(p, "", gp_tercol(ind))
        ' Vertex i pairs with its mirror 1 + m - i, the right point at the same level, so this
        ' draws the base and each layer boundary below the top; the top edge already belongs to
        ' the outline.
        For i = 0 To gp_ternel(ind) - 1
            dis.AggiungiSegmento(p.Vertice(i), p.Vertice(1 + m - i), "", Color.DarkGray)
        Next


        p0 = p.Vertice(0)
        ' p1 is the top-left vertex, so p0 to p1 measures the inclined face; p3 sets that
        ' dimension gp_terint to the left.
        p1 = p.Vertice(gp_ternel(ind))
        p2 = p.Vertice(0)
        p3 = p2.Traslato(-gp_terint(ind), 0)
        ' p4 is the top-right vertex, so p1 to p4 is the top width; p5 sets that dimension
        ' gp_terint above it.
        p4 = p.Vertice(gp_ternel(ind) + 1)
        p5 = p.Vertice(gp_ternel(ind) + 1)
        p5 = p5.Traslato(0, gp_terint(ind))

        ' quote
        ps = dis.Stili.AggiungiStileQuota(3, "Arial", True)
        ps.StilePuntaFreccia = TipoPuntaFreccia.Barretta0_75
        qta = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Alto)
        d = Math.Sqrt(G2d.DistanzaPuntoPunto2(p0, p1))
        dis.AggiungiQuota(p0, p1, p3, TipoQuota.HV, String.Format("{0:n1}", d * 100), qta, "", Color.Black)
        d = Math.Sqrt(G2d.DistanzaPuntoPunto2(p1, p4))
        dis.AggiungiQuota(p1, p4, p5, TipoQuota.VH, String.Format("{0:n1}", d * 100), qta, "", Color.Black)

    End Sub
    ''' <summary>
    ''' Draws a backfill quadrilateral: p0 and p1 are the bottom and top of the back face, p2 the
    ''' end of the base and p3 the top of the front face, with dimensions for height, base and top.
    ''' </summary>
    Public Sub DisegnaTipoRinterro(ByVal ind As Integer, ByVal x0 As Double, ByVal y0 As Double, ByVal dis As ICadDisegno)

        Dim qta As G2d.Allineamento
        Dim d As Double

        Dim pig As Double = Math.PI / 180

        Dim p0 As New G2dPunto(x0, y0)
        ' The back face rises gp_rinalt and leans right by gp_rinalt times tan(gp_rinimo).
        Dim p1 As New G2dPunto(x0 + gp_rinalt(ind) * Math.Tan(gp_rinimo(ind) * pig), y0 + gp_rinalt(ind))
        Dim p2 As G2dPunto
        ' For either sign of gp_riniba the y offset equals -gp_rinbas times sin(gp_riniba), since
        ' sin(-a) = -sin(a): positive angles put p2 below p0, negative angles above it.
        If (gp_riniba(ind) >= 0) Then
            p2 = New G2dPunto(p0.x + gp_rinbas(ind) * Math.Cos(gp_riniba(ind) * pig), p0.y - gp_rinbas(ind) * Math.Sin(gp_riniba(ind) * pig))
        Else
            p2 = New G2dPunto(p0.x + gp_rinbas(ind) * Math.Cos(gp_riniba(ind) * pig), p0.y + gp_rinbas(ind) * Math.Sin(-gp_riniba(ind) * pig))
        End If
        ' h is the length of the front face from p2, leaning left by gp_riniva from vertical,
        ' chosen so p3 falls on the line through p1 that drops by tan(gp_riniso) per unit to the
        ' right; solving p2.y + h cos v = p1.y - (p2.x - h sin v - p1.x) tan s gives this formula.
        ' Example: p1 (0,2), p2 (3,0), both angles 0: h = 2 and p3 = (3,2). When gp_riniva +
        ' gp_riniso is 90 degrees the denominator is zero.
        Dim h As Double = (p1.y - (p2.x - p1.x) * Math.Tan(gp_riniso(ind) * pig) - p2.y) / (Math.Cos(gp_riniva(ind) * pig) - Math.Sin(gp_riniva(ind) * pig) * Math.Tan(gp_riniso(ind) * pig))
        Dim p3 As New G2dPunto(p2.x - h * Math.Sin(gp_riniva(ind) * pig), p2.y + h * Math.Cos(gp_riniva(ind) * pig))


        Dim p As G2dPunto
        Dim pagg0 As G2dPunto

        Dim rs As CadStileRetino = dis.Stili.AggiungiStileRetino(True)
        rs.UsaRiempimento = True
        rs.Riempimento.Tipo = TipoRetino.Singolo
        rs.Riempimento.Piastrella = Risorse.NomeImmagine.modello21
        rs.Riempimento.PiastrellaScala = 0.05

        Dim ts As CadStileTratto = dis.Stili.AggiungiStileTratto(0.8, True)
        Dim ps As CadStileQuota

        ' The order p0, p1, p3, p2 walks the outline without crossing itself.
        Dim rin As New G2dPoligono(4)
        rin.Vertice(0) = p0
        rin.Vertice(1) = p1
        rin.Vertice(2) = p3
        rin.Vertice(3) = p2
        dis.AggiungiPoligono(rin, "", gp_rincol(ind))

        ' quote
        ps = dis.Stili.AggiungiStileQuota(3, "Arial", True)
        ps.StilePuntaFreccia = TipoPuntaFreccia.Barretta0_75

        qta = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Alto)
        ' Dimension offsets are a fifth of the base length, so they scale with the shape; the
        ' height label uses gp_rinalt directly while the other two measure the drawn distances.
        p = New G2dPunto(p0.x - gp_rinbas(ind) / 5, p0.y)
        dis.AggiungiQuota(p0, p1, p, TipoQuota.Verticale, String.Format("{0:n1}", gp_rinalt(ind) * 100), qta, "", Color.Black)

        d = Math.Sqrt(G2d.DistanzaPuntoPunto2(p0, p2))
        pagg0 = New G2dPunto(p0.x, p0.y - gp_rinbas(ind) / 5)
        dis.AggiungiQuota(p0, p2, pagg0, TipoQuota.HV, String.Format("{0:n1}", d * 100), qta, "", Color.Black)

        d = Math.Sqrt(G2d.DistanzaPuntoPunto2(p1, p3))
        pagg0 = New G2dPunto(p1.x, p1.y + gp_rinbas(ind) / 5)
        dis.AggiungiQuota(p1, p3, pagg0, TipoQuota.HV, String.Format("{0:n1}", d * 100), qta, "", Color.Black)
    End Sub

    ''' <summary>
    ''' Converts a pixel size to millimetres at the device resolution, 25.4 mm per inch, then uses
    ''' the millimetre overload; 960 pixels at 96 dpi give 254 mm.
    ''' </summary>
    Function ScalaDisegnoStrati(ByVal sz As System.Drawing.Size, ByVal g As System.Drawing.Graphics) As Double
        Dim lmm As Single
        Dim hmm As Single
        lmm = 25.4F * (sz.Width / g.DpiX)
        hmm = 25.4F * (sz.Height / g.DpiY)
        Return ScalaDisegnoStrati(lmm, hmm)
    End Function

    ''' <summary>
    ''' Returns the scale, in millimetres per drawing unit, that fits the whole strata extent in the
    ''' given area: the smaller of the two axis ratios, never below 0.1. Example with the fallback
    ''' 50 by 20 extent and a 254 by 127 mm area: ratios 5.08 and 6.35, result 5.08.
    ''' </summary>
    Public Function ScalaDisegnoStrati(ByVal lmm As Single, ByVal hmm As Single) As Double

        Dim ret As Boolean
        Dim xmin As Double, xmax As Double, ymin As Double, ymax As Double

        ret = ModuleStrati.CalcolaLimiti(xmin, ymin, xmax, ymax)
        If Not ret Then
            xmin = 0
            xmax = 50
            ymin = 0
            ymax = 20
        End If
        Dim scalax As Double = (lmm / (xmax - xmin))
        ' A zero extent on one axis makes that Double ratio infinite, so Math.Min takes the other
        ' axis.
        Dim scalay As Double = (hmm / (ymax - ymin))
        Dim ds As Double = Math.Min(scalax, scalay)
        ds = Math.Max(ds, 0.1)
        Return ds

    End Function
    ''' <summary>
    ''' Every group below is added after Livelli.Attiva on its named layer so its elements land
    ''' there; before each block loop an empty hatch style is added, so the previous group's fill is
    ''' not the latest hatch style when the blocks are added.
    ''' </summary>
    Friend Sub DisegnaTutto(ByVal dis As ICadDisegno, ByVal opzdp As OpzioniDisegnoPendio)

        Dim i As Integer

        ' scala
        dis.Livelli.Attiva("Scala")
        If opzdp.DisegnaAssiLimiti Then
            DisegnaScala(dis)
        End If

        ' strati
        dis.Livelli.Attiva("Strati")

        Call DisegnaStrati(dis)

        ' The water table is drawn only when it has points.
        If gp_npfalda > 0 Then
            dis.Livelli.Attiva("Falda")
            DisegnaFalda(dis)
        End If

        ' tiranti
        dis.Livelli.Attiva("Tiranti")

        ' Setta variabili per il primo retino:
        Dim rs As CadStileRetino
        rs = dis.Stili.AggiungiStileRetino(True)
        rs.Riempimento.Tipo = TipoRetino.RetinoVuoto

        For i = 0 To gp_ntir - 1
            Dim block As New BloccoTirante(i)
            dis.AggiungiElemento(block)
        Next

        ' terre
        dis.Livelli.Attiva("Terre")

        ' Setta variabili per il primo retino:
        rs = dis.Stili.AggiungiStileRetino(True)
        rs.Riempimento.Tipo = TipoRetino.RetinoVuoto

        For i = 0 To gp_nter - 1
            Dim block As New BloccoTerra(i)
            dis.AggiungiElemento(block)
        Next

        ' muri
        dis.Livelli.Attiva("Muri")

        ' Setta variabili per il primo retino:
        rs = dis.Stili.AggiungiStileRetino(True)
        rs.Riempimento.Tipo = TipoRetino.RetinoVuoto
        ' Walls also switch to line style 1 before their blocks are added.
        dis.Stili.AttivaStileTratto(1)

        For i = 0 To gp_nmur - 1
            Dim block As New BloccoMuro(i)
            dis.AggiungiElemento(block)
        Next

        ' gradoni
        dis.Livelli.Attiva("Gradoni")

        ' Setta variabili per il primo retino:
        rs = dis.Stili.AggiungiStileRetino(True)
        rs.Riempimento.Tipo = TipoRetino.RetinoVuoto

        For i = 0 To gp_ngra - 1
            Dim block As New BloccoGradone(i)
            dis.AggiungiElemento(block)
        Next

        ' paratie
        dis.Livelli.Attiva("Paratie")

        ' Setta variabili per il primo retino:
        rs = dis.Stili.AggiungiStileRetino(True)
        rs.Riempimento.Tipo = TipoRetino.RetinoVuoto

        For i = 0 To gp_npal - 1
            Dim block As New BloccoPalificata(i)
            dis.AggiungiElemento(block)
        Next

        ' rinterri
        dis.Livelli.Attiva("Rinterri")

        ' Setta variabili per il primo retino:
        rs = dis.Stili.AggiungiStileRetino(True)
        rs.Riempimento.Tipo = TipoRetino.RetinoVuoto

        For i = 0 To gp_nrin - 1
            Dim block As New BloccoRinterro(i)
            dis.AggiungiElemento(block)
        Next

        ' carichi
        DisegnaCarichi(dis)

        ' assi
        If opzdp.DisegnaOrigineAssi Then
            dis.Livelli.Attiva("Assi")
            DisegnaAssi(dis)
        End If

        ' vertici
        If opzdp.DisegnaStratiVertici Then
            dis.Livelli.Attiva("Vertici")
            ' Vertex marks cover every stratum, from 0 to gp_numstra - 1.
            DisegnaVertici(dis, 0, gp_numstra - 1)
        End If

        ' coordinate vertici
        If opzdp.DisegnaStratiNome _
            OrElse opzdp.DisegnaStratiVerticiIndice _
            OrElse opzdp.DisegnaStratiVerticiCoord Then
            dis.Livelli.Attiva("CoorVertici")
            DisegnaNumeriVertici(dis, 0, gp_numstra - 1, opzdp.DisegnaStratiNome, opzdp.DisegnaStratiVerticiIndice, opzdp.DisegnaStratiVerticiCoord)
        End If

        ' eventuale vertici falda
        If opzdp.DisegnaFaldaVertici Then
            dis.Livelli.Attiva("VerticiFalda")
            DisegnaVerticiFalda(dis, True)
        End If

        ' coordinate vertici falda
        If opzdp.DisegnaFaldaNome _
            OrElse opzdp.DisegnaFaldaVerticiIndice _
            OrElse opzdp.DisegnaFaldaVerticiCoord Then
            dis.Livelli.Attiva("CoorFalda")
            DisegnaNumeroVerticiFalda(dis, opzdp.DisegnaFaldaNome, opzdp.DisegnaFaldaVerticiIndice, opzdp.DisegnaFaldaVerticiCoord)
        End If


    End Sub

    ''' <summary>
    ''' Draws two graduated rulers, one along the bottom and one along the left edge of the strata
    ''' extent; scar is the size unit for their text, ticks and line.
    ''' </summary>
    Public Sub DisegnaScala(ByVal dis As ICadDisegno)

        Dim scar As Double
        Dim maxtext As Double
        Dim xmax As Double, xmin As Double, ymin As Double, ymax As Double
        Dim ret As Boolean

        ret = ModuleStrati.CalcolaLimiti(xmin, ymin, xmax, ymax)
        If Not ret Then
            xmin = 0
            xmax = 50
            ymin = 0
            ymax = 20
        End If

        maxtext = Math.Max(xmax, ymax)
        ' Example: a largest coordinate of 35 gives 0.5, capped to 0.17, so text height 3.4 and
        ' ticks 1.53.
        scar = maxtext / 70
        If scar > 0.17 Then scar = 0.17
        Dim q As G2d.Allineamento

        Dim passo As Double
        ' The horizontal tick step grows with xmax, e.g. 35 gives 2 and 250 gives 10; an xmax not
        ' above 0 or beyond 1000 matches no branch and leaves passo at 0.
        If xmax > 0 And xmax <= 15 Then
            passo = 1
        ElseIf xmax > 15 And xmax < 50 Then
            passo = 2
        ElseIf xmax >= 50 And xmax <= 100 Then
            passo = 5
        ElseIf xmax > 100 And xmax <= 300 Then
            passo = 10
        ElseIf xmax > 300 And xmax <= 600 Then
            passo = 20
        ElseIf xmax > 600 And xmax <= 1000 Then
            passo = 50
        End If

        Dim passo1 As Double


        ' The vertical step uses the same values, but its first band ends at 12 instead of 15.
        If ymax > 0 And ymax <= 12 Then
            passo1 = 1
        ElseIf ymax > 12 And ymax < 50 Then
            passo1 = 2
        ElseIf ymax >= 50 And ymax <= 100 Then
            passo1 = 5
        ElseIf ymax > 100 And ymax <= 300 Then
            passo1 = 10
        ElseIf ymax > 300 And ymax <= 600 Then
            passo1 = 20
        ElseIf ymax > 600 And ymax <= 1000 Then
            passo1 = 50

        End If
        Dim p0 As New G2dPunto(xmin, ymin)
        Dim p1 As New G2dPunto(xmax, ymin)
        Dim p2 As New G2dPunto(xmin, ymax)
        Dim stl As CadStileScalaGraduata
        stl = dis.Stili.AggiungiStileScalaGraduata(scar * 20, "Arial", True)
        ' The horizontal ruler takes the negatives of the vertical ruler's text distance and tick
        ' size, flipping the side of its line they are drawn on.
        stl.DistanzaTestoLinea = -scar * 9
        stl.DimensioniTacche = -scar * 9
        stl.StileTacche = TipoTacca.Semiaperta
        stl.Visibile = True
        stl.Linea.Spessore = scar
        stl.NumeroDecimali = 1
        q = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso)
        ' Both rulers sit half a vertical step (0.25 times 2 times passo1) outside the extent,
        ' below it and to its left; passo1 = 2 gives an offset of 1.
        dis.AggiungiScalaGraduata(p0.Traslato(0, -0.25 * (passo1 + passo1)), p1.Traslato(0, -0.25 * (passo1 + passo1)), q, 0, TipoScalaGraduata.Lineare, passo, 0, 0, "", Color.Black)
        Dim stlasse As CadStileScalaGraduata
        stlasse = dis.Stili.AggiungiStileScalaGraduata(scar * 20, "Arial", True)
        stlasse.DistanzaTestoLinea = scar * 9
        stlasse.DimensioniTacche = scar * 9
        stlasse.StileTacche = TipoTacca.Semiaperta
        stlasse.Visibile = True
        stlasse.Linea.Spessore = scar
        stlasse.NumeroDecimali = 1
        q = New G2d.Allineamento(G2d.AllinOriz.Sinistra, G2d.AllinVert.Centro)
        dis.AggiungiScalaGraduata(p0.Traslato(-0.25 * (passo1 + passo1), 0), p2.Traslato(-0.25 * (passo1 + passo1), 0), q, -Math.PI / 2, TipoScalaGraduata.Lineare, passo1, 0, 0, "", Color.Black)
    End Sub

    ''' <summary>
    ''' For each stratum a fresh hatch and line style are added, the hatch filled in by
    ''' StileRetinoStrato, and their indexes are passed to BloccoStrato so each block refers to its
    ''' own pair of styles.
    ''' </summary>
    Public Sub DisegnaStrati(ByVal dis As ICadDisegno)

        Dim st As CadStileTesto

        dis.Stili.AttivaStileTratto("Nascosto")

        st = dis.Stili.AggiungiStileTesto(4, "Arial", True)

        Dim croccoli As Color
        For i As Integer = 0 To gp_numstra - 1
            Dim rs As CadStileRetino = dis.Stili.AggiungiStileRetino(True)
            Dim ts As CadStileTratto = dis.Stili.AggiungiStileTratto(0.8, True)
            StileRetinoStrato(i, rs)
            Dim block As New BloccoStrato(i, ts.Indice, rs.Indice)
            croccoli = gp_colore(gp_terstr(i))
            dis.AggiungiElemento(block)
        Next


    End Sub

    ''' <summary>
    ''' Draws the water table as a translucent blue gradient polygon, then a small downward-pointing
    ''' triangle placed on its upper edge.
    ''' </summary>
    Public Sub DisegnaFalda(ByVal dis As ICadDisegno)
        Dim scar As Double
        Dim yminstrato As Double
        Dim ymaxstrato As Double
        Dim xminstrato As Double
        Dim xmaxstrato As Double
        Dim puntomaxverticefalda As Integer
        Dim xminfalda As Double
        Dim yminfalda As Double
        ModuleStrati.CalcolaLimiti(xminstrato, yminstrato, xmaxstrato, ymaxstrato)
        ' An outline entered by coordinates must close: when its first and last points differ,
        ' AggiungiPuntoFalda(0) is called and point 0 then takes the last point's coordinates;
        ' NumVerticiFalda later skips that repeated point.
        If gp_insfalda = InserimStrati.inscoord Then
            If gp_xfalda(0) <> gp_xfalda(gp_npfalda - 1) Or gp_yfalda(0) <> gp_yfalda(gp_npfalda - 1) Then
                Call ModuleStrati.AggiungiPuntoFalda(0)
                gp_xfalda(0) = gp_xfalda(gp_npfalda - 1)
                gp_yfalda(0) = gp_yfalda(gp_npfalda - 1)
            End If
        End If
        Dim rs As CadStileRetino = dis.Stili.AggiungiStileRetino(True)

        rs.UsaRiempimento = True
        rs.Riempimento.Tipo = TipoRetino.RetinoSfumaturaLineare
        Dim ts As CadStileTratto
        ' Extents up to 20 get the thinner line.
        If Math.Max(xmaxstrato - xminstrato, ymaxstrato - yminstrato) <= 20 Then
            ts = dis.Stili.AggiungiStileTratto(0.3, True)
        Else : ts = dis.Stili.AggiungiStileTratto(0.5, True)
        End If

        ' Alpha 100 of 255 keeps the fill translucent over the strata.
        rs.Riempimento.GradLinColore0 = Color.FromArgb(100, 141, 254, 249)
        rs.Riempimento.GradLinColore1 = Color.FromArgb(100, 1, 53, 226)
        rs.Riempimento.GradLinAngolo = 270

        Dim pa As New G2dPoligono(gp_npfalda)
        For i As Integer = 0 To gp_npfalda - 1
            pa.Vertice(i) = New G2dPunto(gp_xfalda(i), gp_yfalda(i))
        Next
        dis.AggiungiPoligono(pa, String.Format("|tipo={0}|", "falda"), Color.FromArgb(255, 1, 53, 226))


        pa = New G2dPoligono(3)
        rs = dis.Stili.AggiungiStileRetino(True)
        rs.Riempimento.Tipo = TipoRetino.RetinoVuoto
        ' Finds the highest vertex; the strict comparison keeps the first one on ties.
        Dim yMax As Double = Double.NegativeInfinity
        For i As Integer = 0 To gp_npfalda - 1
            If gp_yfalda(i) > yMax Then
                yMax = gp_yfalda(i)
                puntomaxverticefalda = i
            End If
        Next
        ' Mod wraps the following indexes past the last point back to the start.
        Dim puntosucc1 As Integer = (puntomaxverticefalda + 1) Mod gp_npfalda
        Dim puntosucc2 As Integer = (puntomaxverticefalda + 2) Mod gp_npfalda

        ' When the edge from the highest vertex to the next spans more than 2 horizontally the
        ' marker goes at its midpoint, otherwise at the midpoint of the following edge. Example:
        ' highest (0,10), next (6,8): x = 3 and y = 10 - 3 * 2 / 6 = 9.
        If Math.Abs(gp_xfalda(puntosucc1) - gp_xfalda(puntomaxverticefalda)) > 2 Then
            xminfalda = Math.Min(gp_xfalda(puntomaxverticefalda), gp_xfalda(puntosucc1)) + Math.Abs(gp_xfalda(puntosucc1) - gp_xfalda(puntomaxverticefalda)) / 2
            If gp_yfalda(puntomaxverticefalda) > gp_yfalda(puntosucc1) Then
                ' Each branch interpolates y linearly at the midpoint, which equals the mean of
                ' the edge's two y values.
                yminfalda = gp_yfalda(puntomaxverticefalda) - Math.Abs(xminfalda - gp_xfalda(puntomaxverticefalda)) * (gp_yfalda(puntomaxverticefalda) - gp_yfalda(puntosucc1)) / Math.Abs(gp_xfalda(puntosucc1) - gp_xfalda(puntomaxverticefalda))
            ElseIf gp_yfalda(puntomaxverticefalda) < gp_yfalda(puntosucc1) Then
                yminfalda = gp_yfalda(puntosucc1) - Math.Abs(gp_xfalda(puntosucc1) - xminfalda) * (gp_yfalda(puntosucc1) - gp_yfalda(puntomaxverticefalda)) / Math.Abs(gp_xfalda(puntosucc1) - gp_xfalda(puntomaxverticefalda))
            Else : yminfalda = gp_yfalda(puntomaxverticefalda)
            End If
        Else
            xminfalda = Math.Min(gp_xfalda(puntosucc1), gp_xfalda(puntosucc2)) + Math.Abs(gp_xfalda(puntosucc2) - gp_xfalda(puntosucc1)) / 2
            If gp_yfalda(puntosucc1) > gp_yfalda(puntosucc2) Then
                yminfalda = gp_yfalda(puntosucc1) - Math.Abs(xminfalda - gp_xfalda(puntosucc1)) * (gp_yfalda(puntosucc1) - gp_yfalda(puntosucc2)) / Math.Abs(gp_xfalda(puntosucc2) - gp_xfalda(puntosucc1))
            ElseIf gp_yfalda(puntosucc1) < gp_yfalda(puntosucc2) Then
                yminfalda = gp_yfalda(puntosucc2) - Math.Abs(gp_xfalda(puntosucc2) - xminfalda) * (gp_yfalda(puntosucc2) - gp_yfalda(puntosucc1)) / Math.Abs(gp_xfalda(puntosucc2) - gp_xfalda(puntosucc1))
            Else : yminfalda = gp_yfalda(puntosucc1)
            End If
        End If
        ' The marker size follows the vertical extent divided by 70, capped at 0.17 and halved for
        ' extents up to 20.
        scar = (ymaxstrato - yminstrato) / 70
        If scar > 0.17 Then scar = 0.17
        If Math.Max(xmaxstrato - xminstrato, ymaxstrato - yminstrato) <= 20 Then scar = scar / 2


        Dim p1 As New G2dPunto(xminfalda, yminfalda)
        ' p1 is the apex on the water line; p2 and p3 form the top edge 2.9 scar above it and 5
        ' scar wide, so the triangle points down.
        Dim p2 As New G2dPunto(xminfalda + scar * 2.5, yminfalda + scar * 2.9)
        Dim p3 As New G2dPunto(xminfalda - scar * 2.5, yminfalda + scar * 2.9)
        pa.Vertice(0) = p1
        pa.Vertice(1) = p2
        pa.Vertice(2) = p3
        dis.AggiungiPoligono(pa, String.Format("|tipo={0}|", "falda"), Color.FromArgb(255, 1, 53, 226))

    End Sub

    ''' <summary>
    ''' Dimensione (in unita' del disegno) dei segni sui vertici. Con altezza automatica segue
    ''' l'estensione del disegno come in DisegnaCentro; altrimenti vale gp_hcoord.
    ''' </summary>
    Private Function DimensioneVertici() As Double
        Dim xmin, xmax, ymin, ymax As Double
        Dim dr As Double
        If gp_hcoor_aut Then
            If Not ModuleStrati.CalcolaLimiti(xmin, ymin, xmax, ymax) Then
                xmin = 0
                xmax = 50
                ymin = 0
                ymax = 20
            End If
            ' Example: an extent of 35 gives 0.5, capped to 0.17; an extent of 14 gives 0.2,
            ' capped to 0.17 and halved to 0.085.
            dr = Math.Max(xmax - xmin, ymax - ymin) / 70.0
            If dr > 0.17 Then dr = 0.17
            If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then dr = 0.5 * dr
        Else
            dr = gp_hcoord
        End If
        Return dr
    End Function

    ''' <summary>
    ''' Altezza del testo (mm sul foglio) legata alla dimensione dei vertici, con gli stessi
    ''' fattori di DisegnaCentro: 50 per disegni fino a 20, 30 oltre.
    ''' </summary>
    Private Function AltezzaTestoVertici(ByVal dr As Double) As Double
        Dim xmin, xmax, ymin, ymax As Double
        If Not ModuleStrati.CalcolaLimiti(xmin, ymin, xmax, ymax) Then
            xmin = 0
            xmax = 50
            ymin = 0
            ymax = 20
        End If
        ' Example: dr 0.085 on a small drawing gives 4.25; dr 0.17 on a larger one gives 5.1.
        If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then
            Return dr * 50
        Else
            Return dr * 30
        End If
    End Function

    ''' <summary>
    ''' Baricentro dell'area del poligono (formula di Gauss). Se l'area e' nulla si usa la media
    ''' dei vertici.
    ''' </summary>
    Private Function BaricentroPoligono(ByVal pol As G2dPoligono) As G2dPunto
        Dim i As Integer
        Dim n As Integer = pol.NumVertici
        Dim a As Double = 0
        Dim cx As Double = 0
        Dim cy As Double = 0
        Dim p0 As G2dPunto
        Dim p1 As G2dPunto
        Dim f As Double

        ' a sums twice the signed area (shoelace formula); dividing the weighted sums by 3a equals
        ' the usual division by six times the area, and the sign cancels, so either vertex order
        ' works. Example: square (0,0), (2,0), (2,2), (0,2) gives a = 8, sums 24 and 24, centroid
        ' (1,1).
        For i = 0 To n - 1
            p0 = pol.Vertice(i)
            p1 = pol.Vertice((i + 1) Mod n)
            f = p0.x * p1.y - p1.x * p0.y
            a = a + f
            cx = cx + (p0.x + p1.x) * f
            cy = cy + (p0.y + p1.y) * f
        Next
        ' Collinear or degenerate outlines fall back to the vertex mean, which divides by n, so
        ' callers must not pass an empty polygon.
        If Math.Abs(a) > 0.000001 Then
            Return New G2dPunto(cx / (3 * a), cy / (3 * a))
        End If
        cx = 0
        cy = 0
        For i = 0 To n - 1
            cx = cx + pol.Vertice(i).x
            cy = cy + pol.Vertice(i).y
        Next
        Return New G2dPunto(cx / n, cy / n)
    End Function

    ''' <summary>
    ''' Origine globale: frecce degli assi X (rosso) e Y (verde) uscenti da (0;0), con le
    ''' etichette. La lunghezza delle frecce segue l'estensione del disegno, come per i carichi.
    ''' </summary>
    Public Sub DisegnaAssi(ByVal dis As ICadDisegno)

        Dim xmin, xmax, ymin, ymax As Double
        Dim ret As Boolean

        ret = ModuleStrati.CalcolaLimiti(xmin, ymin, xmax, ymax)
        ' Senza limiti calcolabili si assume la sezione 50 x 20 di DisegnaScala.
        If Not ret Then
            xmin = 0
            xmax = 50
            ymin = 0
            ymax = 20
        End If

        Dim lun As Double
        ' Arrow length by extent: up to 20 gives 1, up to 100 gives 3, above that 8.
        If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then
            lun = 1
        ElseIf Math.Max(xmax - xmin, ymax - ymin) <= 100 Then
            lun = 3
        Else
            lun = 8
        End If
        ' La punta e' un quinto della freccia.
        Dim pta As Double = lun / 5

        Dim po As New G2dPunto(0, 0)
        Dim px As New G2dPunto(lun, 0)
        Dim py As New G2dPunto(0, lun)

        dis.Stili.AttivaStileRetino(0) 'Trasparente
        Dim ts As CadStileTratto = dis.Stili.AggiungiStileTratto(0.35, True)

        ' aste
        dis.AggiungiSegmento(po, px, "", Color.Red)
        dis.AggiungiSegmento(po, py, "", Color.Green)

        ' punte piene
        Dim rs As CadStileRetino = dis.Stili.AggiungiStileRetino(True)
        rs.UsaRiempimento = True
        rs.Riempimento.Tipo = CadDatiTinta.TipoRetino.Solido

        ' Each head is a triangle with its tip at the shaft end; with lun 3, pta is 0.6, so the
        ' base sits at 2.4 and is 0.4 wide.
        Dim punta As New G2dPoligono(3)
        punta.Vertice(0) = px
        punta.Vertice(1) = New G2dPunto(lun - pta, pta / 3)
        punta.Vertice(2) = New G2dPunto(lun - pta, -pta / 3)
        dis.AggiungiPoligono(punta, "", Color.Red)

        punta = New G2dPoligono(3)
        punta.Vertice(0) = py
        punta.Vertice(1) = New G2dPunto(-pta / 3, lun - pta)
        punta.Vertice(2) = New G2dPunto(pta / 3, lun - pta)
        dis.AggiungiPoligono(punta, "", Color.Green)

        ' origine
        rs = dis.Stili.AggiungiStileRetino(True)
        rs.Riempimento.Tipo = TipoRetino.RetinoVuoto
        ' The origin circle has radius pta / 3 and uses the empty hatch just added.
        dis.AggiungiCerchio(po, pta / 3, "", Color.Black)

        ' etichette
        Dim st As CadStileTesto = dis.Stili.AggiungiStileTesto(3, "Arial", True)
        dis.AggiungiTesto(px.Traslato(pta / 2, 0), "X", 0, New G2d.Allineamento(G2d.AllinOriz.Destra, G2d.AllinVert.Centro), "", Color.Red)
        dis.AggiungiTesto(py.Traslato(0, pta / 2), "Y", 0, New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso), "", Color.Green)
        dis.AggiungiTesto(po.Traslato(-pta / 2, -pta / 2), "O", 0, New G2d.Allineamento(G2d.AllinOriz.Sinistra, G2d.AllinVert.Alto), "", Color.Black)

    End Sub

    ''' <summary>
    ''' Segna con un cerchietto i vertici degli strati da i0 a i1. La copia di chiusura del
    ''' poligono (indice gp_punstr) non viene ripetuta.
    ''' </summary>
    Public Sub DisegnaVertici(ByVal dis As ICadDisegno, ByVal i0 As Integer, ByVal i1 As Integer)

        Dim i As Integer
        Dim j As Integer
        Dim p As G2dPunto
        Dim dr As Double = DimensioneVertici()

        dis.Stili.AttivaStileRetino(0) 'Trasparente
        Dim ts As CadStileTratto = dis.Stili.AggiungiStileTratto(0.2, True)

        ' i0 to i1 is inclusive; nothing is drawn when i0 is greater than i1.
        For i = i0 To i1
            For j = 0 To gp_punstr(i) - 1
                p = New G2dPunto(gp_xistra(j, i), gp_yistra(j, i))
                dis.AggiungiCerchio(p, dr, "", Color.DarkRed)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Testi sugli strati da i0 a i1: con indice il numero del vertice (da 1, come nelle
    ''' tabelle), con coord le sue coordinate in metri, con nome il nome dello strato e del
    ''' terreno assegnato nel baricentro dello strato.
    ''' </summary>
    Public Sub DisegnaNumeriVertici(ByVal dis As ICadDisegno, ByVal i0 As Integer, ByVal i1 As Integer, ByVal nome As Boolean, ByVal indice As Boolean, ByVal coord As Boolean)

        Dim i As Integer
        Dim j As Integer
        Dim p As G2dPunto
        Dim testo As String
        Dim dr As Double = DimensioneVertici()

        Dim st As CadStileTesto = dis.Stili.AggiungiStileTesto(CSng(AltezzaTestoVertici(dr)), "Arial", True)
        Dim alv As New G2d.Allineamento(G2d.AllinOriz.Destra, G2d.AllinVert.Basso)
        Dim aln As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Centro)

        For i = i0 To i1
            ' With both options a vertex text reads like 3 (1.50;2.00), with separators from the
            ' current culture.
            If indice Or coord Then
                For j = 0 To gp_punstr(i) - 1
                    p = New G2dPunto(gp_xistra(j, i), gp_yistra(j, i))
                    testo = ""
                    If indice Then
                        testo = String.Format("{0}", j + 1)
                    End If
                    If coord Then
                        If indice Then testo = testo & " "
                        testo = testo & String.Format("({0:n2};{1:n2})", p.x, p.y)
                    End If
                    ' Il testo parte appena sopra a destra del segno del vertice.
                    dis.AggiungiTesto(p.Traslato(dr, dr), testo, 0, alv, "", Color.DarkRed)
                Next
            End If
            ' The gp_punstr check keeps an empty stratum away from BaricentroPoligono.
            If nome AndAlso gp_punstr(i) > 0 Then
                p = BaricentroPoligono(CreaPoligonoDelloStrato(i))
                testo = String.Format("{0} - {1}", gp_nomstr(i), gp_nomter(gp_terstr(i)))
                dis.AggiungiTesto(p, testo, 0, aln, "", Color.Black)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Segna i vertici della falda. visibile e' lo stato in cui resta il livello VerticiFalda.
    ''' </summary>
    Public Sub DisegnaVerticiFalda(ByVal dis As ICadDisegno, ByVal visibile As Boolean)

        Dim i As Integer
        Dim p As G2dPunto
        Dim dr As Double = DimensioneVertici()

        dis.Stili.AttivaStileRetino(0) 'Trasparente
        Dim ts As CadStileTratto = dis.Stili.AggiungiStileTratto(0.2, True)

        ' Counting through NumVerticiFalda gives a closed outline one circle at its start, not
        ' two.
        For i = 0 To NumVerticiFalda() - 1
            p = New G2dPunto(gp_xfalda(i), gp_yfalda(i))
            dis.AggiungiCerchio(p, dr, "", Color.FromArgb(255, 1, 53, 226))
        Next
        ' Visibility is set after the circles are added, leaving the layer in the state the caller
        ' chose.
        dis.Livelli.StatoVisibile("VerticiFalda") = visibile

    End Sub

    ''' <summary>
    ''' Testi sulla falda: numero e coordinate dei vertici e, con nome, la scritta "Falda" nel
    ''' baricentro.
    ''' </summary>
    Public Sub DisegnaNumeroVerticiFalda(ByVal dis As ICadDisegno, ByVal nome As Boolean, ByVal indice As Boolean, ByVal coord As Boolean)

        Dim i As Integer
        Dim p As G2dPunto
        Dim testo As String
        Dim dr As Double = DimensioneVertici()
        Dim nv As Integer = NumVerticiFalda()

        ' Leaves before any text style is added, so BaricentroPoligono never receives an empty
        ' polygon.
        If nv <= 0 Then Exit Sub

        Dim st As CadStileTesto = dis.Stili.AggiungiStileTesto(CSng(AltezzaTestoVertici(dr)), "Arial", True)
        Dim alv As New G2d.Allineamento(G2d.AllinOriz.Destra, G2d.AllinVert.Basso)
        Dim aln As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Centro)

        If indice Or coord Then
            For i = 0 To nv - 1
                p = New G2dPunto(gp_xfalda(i), gp_yfalda(i))
                testo = ""
                If indice Then
                    testo = String.Format("{0}", i + 1)
                End If
                If coord Then
                    If indice Then testo = testo & " "
                    testo = testo & String.Format("({0:n2};{1:n2})", p.x, p.y)
                End If
                dis.AggiungiTesto(p.Traslato(dr, dr), testo, 0, alv, "", Color.FromArgb(255, 1, 53, 226))
            Next
        End If
        If nome Then
            Dim pol As New G2dPoligono(nv)
            For i = 0 To nv - 1
                pol.Vertice(i) = New G2dPunto(gp_xfalda(i), gp_yfalda(i))
            Next
            dis.AggiungiTesto(BaricentroPoligono(pol), "Falda", 0, aln, "", Color.FromArgb(255, 1, 53, 226))
        End If

    End Sub

    ''' <summary>
    ''' Vertici distinti della falda: se l'ultimo punto ripete il primo (falda chiusa per
    ''' coordinate, vedi DisegnaFalda) non viene contato.
    ''' </summary>
    Private Function NumVerticiFalda() As Integer
        Dim nv As Integer = gp_npfalda
        ' The nv > 1 check keeps a single point from being taken as its own repeat; zero points
        ' return 0.
        If nv > 1 AndAlso gp_xfalda(0) = gp_xfalda(nv - 1) AndAlso gp_yfalda(0) = gp_yfalda(nv - 1) Then
            nv = nv - 1
        End If
        Return nv
    End Function


End Module
