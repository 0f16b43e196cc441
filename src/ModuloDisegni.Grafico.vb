' Draws a bar chart of the minimum and maximum safety factor Fs for each enabled calculation
' method into the CAD drawing passed in. DisegnaGrafico reads module-level on/off flags and
' min/max values and packs the enabled methods into slots numbered from 1, in a fixed order. It
' picks one vertical scale from the largest maximum, then draws an outline rectangle pair per slot
' from left to right, with value labels and a method name under each slot. Finally it adds two
' arrows from the origin: the caller's vx and a vertical Fs axis. The flags and values must be set
' before the call.
Imports OmniaIS
Partial Public Module ModuloDisegni


    ''' <summary>
    ''' Slot k spans x from int*k + larg*(k-1) to int*k + larg*k, so int is the gap to the left of
    ''' each bar and larg is the bar width. For example, int = 5 and larg = 10 put slot 1 at 5..15,
    ''' slot 2 at 20..30 and slot 3 at 35..45, with each label centred at 15k - 5. Heights are Fs
    ''' times the scale chosen below, and every bar stands on y = 0.
    ''' </summary>
    Sub DisegnaGrafico(ByVal dis As ICadDisegno, ByVal vx As G2dVettore, ByVal larg As Double, ByVal int As Double)
        ' The top-right alignment is used only for the label of the caller's vx arrow, and
        ' bottom-right only for the Fs axis label. Bottom-centre puts value text above a bar's top
        ' edge, and top-centre hangs text below its anchor point.
        Dim nm_allinSopraDx As New G2d.Allineamento(G2d.AllinOriz.Destra, G2d.AllinVert.Alto)
        Dim nm_allinBasso As New G2d.Allineamento(G2d.AllinOriz.Destra, G2d.AllinVert.Basso)
        Dim nm_allinCentr As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso)
        Dim nm_allinSopra As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Alto)
        ' Both arrays run from 0 to 9, but only indices 1 to c are filled, so index 0 stays 0.
        ' Unfilled slots keep 0 for both min and max.
        Dim vetFsMAXbishop() As Double, vetFsMINbishop() As Double
        ReDim vetFsMINbishop(9), vetFsMAXbishop(9)
        Dim i As Integer
        Dim scala As Double
        Dim maxfs As Double = 0
        ' c counts the enabled methods and doubles as the index of the slot just filled, so slots
        ' stay contiguous from 1.
        Dim c As Integer = 0
        ' Names stay Nothing in slots that are never filled. With c = 0, slot 1 is still drawn
        ' below with an empty method label.
        Dim vetStili(9) As String
        ' The order of these blocks fixes the left-to-right order of the bars. For example, with
        ' only Fellenius and Sarma on, Fellenius takes slot 1 and Sarma slot 2, so a bar's colour
        ' depends on its slot and not on its method.
        If gp_bishop = True Then
            c += 1
            vetFsMINbishop(c) = gp_fsbish_min
            vetFsMAXbishop(c) = gp_fsbish_max
            ' vbCrLf splits the name over two lines, and both lines hang below the baseline
            ' because of the top alignment used when it is drawn.
            vetStili(c) = "Bishop" & vbCrLf & "sempl."
        End If
        If gp_janbus Then
            c += 1
            vetFsMINbishop(c) = gp_fsjanb_s_min
            vetFsMAXbishop(c) = gp_fsjanb_s_max
            vetStili(c) = "Janbu" & vbCrLf & "sempl."
        End If
        If gp_fellen Then
            c += 1
            vetFsMINbishop(c) = gp_fsfell_min
            vetFsMAXbishop(c) = gp_fsfell_max
            vetStili(c) = "Fellenius"
        End If
        If gp_janbuc Then
            c += 1
            vetFsMINbishop(c) = gp_fsjanb_c_min
            vetFsMAXbishop(c) = gp_fsjanb_c_max
            vetStili(c) = "Janbu" & vbCrLf & "completo"
        End If
        If gp_morpri Then
            c += 1
            vetFsMINbishop(c) = gp_fsmopr_min
            vetFsMAXbishop(c) = gp_fsmopr_max
            vetStili(c) = "Morgestern" & vbCrLf & "& Price"

        End If
        If gp_sarma Then
            c += 1
            vetFsMINbishop(c) = gp_fssarm_min
            vetFsMAXbishop(c) = gp_fssarm_max
            vetStili(c) = "Sarma"
        End If
        If gp_spence Then
            c += 1
            vetFsMINbishop(c) = gp_fsspen_min
            vetFsMAXbishop(c) = gp_fsspen_max
            vetStili(c) = "Spencer"
        End If
        'calcolo l'escursione massima
        For i = 1 To c
            ' maxfs starts at 0, so negative maxima never lower it. When c = 0 the loop does not
            ' run and maxfs stays 0, which falls in the first band below.
            If vetFsMAXbishop(i) > maxfs Then
                maxfs = vetFsMAXbishop(i)
            End If
        Next
        ' The scale is chosen by band so the tallest bar, maxfs * scala, lands roughly between 150
        ' and 306 drawing units. For example, maxfs = 1.2 gives scala 200 and a top at 240; maxfs
        ' = 2.4 gives 100 and 240; maxfs = 4 gives 60 and 240. Just above 10 the scale drops to
        ' 15, so the top falls to about 150.
        If maxfs <= 1.5 Then
            scala = 200
        ElseIf maxfs > 1.5 And maxfs <= 3 Then
            scala = 250 / 2.5
        ElseIf maxfs > 3 And maxfs <= 5 Then
            scala = 300 / 5
        ElseIf maxfs > 5 And maxfs <= 8 Then
            scala = 380 / 10
        ElseIf maxfs > 8 And maxfs <= 10 Then
            scala = 300 / 10
        ElseIf maxfs > 10 And maxfs <= 20 Then
            scala = 150 / 10
        ElseIf maxfs > 20 And maxfs <= 30 Then
            scala = 300 / 30
        ElseIf maxfs > 30 And maxfs <= 40 Then
            scala = 300 / 40
        ElseIf maxfs > 40 And maxfs <= 50 Then
            scala = 300 / 50
        ElseIf maxfs > 50 And maxfs <= 60 Then
            scala = 300 / 60
        ElseIf maxfs > 60 And maxfs <= 70 Then
            ' Two bands use plain factors instead of 300/limit. At 70, 4.25 gives 297.5, and at
            ' 90, 3.4 gives 306, the tallest bar any band allows.
            scala = 4.25
        ElseIf maxfs > 70 And maxfs <= 80 Then
            scala = 300 / 80
        ElseIf maxfs > 80 And maxfs <= 90 Then
            scala = 3.4
        ElseIf maxfs > 90 And maxfs <= 100 Then
            scala = 300 / 100
        Else
            ' Above 100 the scale is fitted exactly, so the tallest bar is always 300 units high.
            ' For example, maxfs = 150 gives scala 2.
            scala = 300 / maxfs
        End If


        ' Styles are registered on the drawing's style collection before any entity is added. The
        ' hatch style's fill is set to the empty pattern, which matches the unfilled outline bars
        ' drawn below.
        Dim stile1 As CadStileRetino = dis.Stili.AggiungiStileRetino(True)
        stile1.Riempimento.Tipo = CadDatiTinta.TipoRetino.RetinoVuoto
        Dim stile As CadStileTratto = dis.Stili.AggiungiStileTratto(0.1F, True)
        Dim stileTesto As CadStileTesto = dis.Stili.AggiungiStileTesto(1.5F, "Arial", True)
        Dim stileVettore As CadStileVettore = dis.Stili.AggiungiStileVettore(1.0F, "Arial", True)
        ' These settings size the arrows added at the end: 1.5-high text, matching the text style,
        ' a 1.0 arrowhead and a 0.005 shaft.
        stileVettore.Testo.Altezza = 1.5
        stileVettore.DimensioniPuntaFreccia = 1.0
        stileVettore.Asta.Spessore = 0.005
        ' The two arrows share this origin. The vertical axis is 320 high, which clears the
        ' tallest bar any scale band can produce (306).
        Dim nm_pt As New G2dPunto(0, 0)
        Dim nm_vett As New G2dVettore(0, 320)
        Dim nm_pg As G2dPoligono
        ' These are the two base corners of slot 1, both on y = 0. They are shared by its max and
        ' min rectangles, so the two bars overlap exactly in width.
        Dim nm_pt1 As New G2dPunto(int, 0)
        Dim nm_pt2 As New G2dPunto(int + larg, 0)
        ' The max rectangle and its label are skipped when max equals min, so only one outline and
        ' one value appear. This also applies to an empty slot, where both are 0.
        If vetFsMAXbishop(1) <> vetFsMINbishop(1) Then
            Dim nm_pt3 As New G2dPunto(int + larg, vetFsMAXbishop(1) * scala)
            Dim nm_pt1C As New G2dPunto(int + larg / 2, vetFsMAXbishop(1) * scala)
            Dim nm_p3 As New G2dPunto(nm_pt1C.x, 0)
            Dim nm_pt4 As New G2dPunto(int, vetFsMAXbishop(1) * scala)
            ' The vertices go base-left, base-right, top-right, top-left. With a positive height
            ' this traces the rectangle anticlockwise in y-up coordinates.
            Dim nm_pgl As New G2dPoligono(4)
            nm_pg = New G2dPoligono(4)
            nm_pgl.Vertice(0) = nm_pt1
            nm_pgl.Vertice(1) = nm_pt2
            nm_pgl.Vertice(2) = nm_pt3
            nm_pgl.Vertice(3) = nm_pt4
            dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 148, 21, 232))
            ' The value is printed with three decimals, using the current culture's separators.
            ' Its bottom sits on the centre of the top edge, so the text stands just above the max
            ' bar.
            dis.AggiungiTesto(nm_pt1C, String.Format("{0:n3}", vetFsMAXbishop(1)), 0, nm_allinCentr, "Fs(1)Max", Color.Black)
        End If

        ' Both the min and max bars start at the same baseline, width and x range. The bars are
        ' not filled, so when min ≤ max the min bar's top is a line across the max bar, drawn in a
        ' lighter shade of the same hue.
        Dim nm_pt5 As New G2dPunto(int + larg, vetFsMINbishop(1) * scala)
        Dim nm_pt3C As New G2dPunto(int + larg / 2, vetFsMINbishop(1) * scala)
        Dim nm_pt6 As New G2dPunto(int, vetFsMINbishop(1) * scala)
        ' The min rectangle is added even when c = 0. In that case both heights are 0 and the
        ' polygon collapses onto the baseline between int and int + larg.
        nm_pg = New G2dPoligono(4)
        nm_pg.Vertice(0) = nm_pt1
        nm_pg.Vertice(1) = nm_pt2
        nm_pg.Vertice(2) = nm_pt5
        nm_pg.Vertice(3) = nm_pt6
        dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 190, 53, 236))
        ' When the two values differ by less than 0.5, the min label hangs below the min top edge
        ' instead of standing above it. This keeps it away from the max label standing above a
        ' nearby max edge. For example, 1.20 and 1.45 put the tops 50 units apart at scale 200,
        ' yet the labels point away from each other.
        If (vetFsMAXbishop(1) - vetFsMINbishop(1)) < 0.5 Then
            dis.AggiungiTesto(nm_pt3C, String.Format("{0:n3}", vetFsMINbishop(1)), 0, nm_allinSopra, "Fs(1)min", Color.Black)
        Else
            dis.AggiungiTesto(nm_pt3C, String.Format("{0:n3}", vetFsMINbishop(1)), 0, nm_allinCentr, "Fs(1)min", Color.Black)
        End If
        Dim nm_pt7 As New G2dPunto(nm_pt3C.x, 0)
        ' The method name is anchored at the slot centre on y = 0 with top alignment, so it sits
        ' under the baseline, below its bars.
        dis.AggiungiTesto(nm_pt7, vetStili(1), 0, nm_allinSopra, "Metodo", Color.Black)
        ' Each further slot is nested inside the test for the previous one, so slot k is drawn
        ' only when c >= k. This depends on slots being filled contiguously from 1.
        If c > 1 Then
        ' Slot 2 follows the general formula with k = 2: with int = 5 and larg = 10 it spans
        ' 20..30 and is centred at 25.
        Dim nm_pt8 As New G2dPunto(int * 2 + larg, 0)
        Dim nm_pt9 As New G2dPunto(int * 2 + larg * 2, 0)
        If vetFsMAXbishop(2) <> vetFsMINbishop(2) Then
            Dim nm_pt10 As New G2dPunto(int * 2 + larg * 2, vetFsMAXbishop(2) * scala)
            ' The label x is the slot's left base plus half a width, which equals the formula
            ' centre int*k + larg*(k - 1/2).
            Dim nm_pt4C As New G2dPunto((nm_pt8.x + larg / 2), vetFsMAXbishop(2) * scala)
            Dim nm_p10 As New G2dPunto(nm_pt4C.x, 0)
            Dim nm_pt11 As New G2dPunto(int * 2 + larg, vetFsMAXbishop(2) * scala)
            Dim nm_pgl As New G2dPoligono(4)
            nm_pg = New G2dPoligono(4)
            nm_pgl.Vertice(0) = nm_pt8
            nm_pgl.Vertice(1) = nm_pt9
            nm_pgl.Vertice(2) = nm_pt10
            nm_pgl.Vertice(3) = nm_pt11
            ' Each slot has its own pair of colours, with the min outline in a lighter variant of
            ' the max colour, as in slot 1.
            dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 240, 21, 240))
            dis.AggiungiTesto(nm_pt4C, String.Format("{0:n3}", vetFsMAXbishop(2)), 0, nm_allinCentr, "Fs(2)Max", Color.Black)
        End If
        Dim nm_pt12 As New G2dPunto(int * 2 + larg * 2, vetFsMINbishop(2) * scala)
        Dim nm_pt13 As New G2dPunto(int * 2 + larg, vetFsMINbishop(2) * scala)
        Dim nm_p4C As New G2dPunto((nm_pt8.x + larg / 2), vetFsMINbishop(2) * scala)
        nm_pg = New G2dPoligono(4)
        nm_pg.Vertice(0) = nm_pt8
        nm_pg.Vertice(1) = nm_pt9
        nm_pg.Vertice(2) = nm_pt12
        nm_pg.Vertice(3) = nm_pt13
        dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 252, 133, 231))
        ' Same label-placement rule as slot 1: a gap under 0.5 in Fs hangs the min value below its
        ' edge.
        If (vetFsMAXbishop(2) - vetFsMINbishop(2)) < 0.5 Then
            dis.AggiungiTesto(nm_p4C, String.Format("{0:n3}", vetFsMINbishop(2)), 0, nm_allinSopra, "Fs(2)min", Color.Black)
        Else
            dis.AggiungiTesto(nm_p4C, String.Format("{0:n3}", vetFsMINbishop(2)), 0, nm_allinCentr, "Fs(2)min", Color.Black)
        End If
        Dim nm_p9 As New G2dPunto(nm_p4C.x, 0)
        dis.AggiungiTesto(nm_p9, vetStili(2), 0, nm_allinSopra, "Metodo", Color.Black)
        End If
        ' Slot 3 spans int*3 + larg*2 to int*3 + larg*3, which is 35..45 with int = 5 and larg =
        ' 10.
        If c > 2 Then
            Dim nm_pt14 As New G2dPunto(int * 3 + larg * 2, 0)
            Dim nm_pt15 As New G2dPunto(int * 3 + larg * 3, 0)
            ' As in every slot, the max outline is drawn first and then the min outline over the
            ' same base, and only the min outline is unconditional.
            If vetFsMAXbishop(3) <> vetFsMINbishop(3) Then
                Dim nm_pt16 As New G2dPunto(int * 3 + larg * 3, vetFsMAXbishop(3) * scala)
                Dim nm_p16C As New G2dPunto((nm_pt14.x + larg / 2), vetFsMAXbishop(3) * scala)
                Dim nm_p16 As New G2dPunto(nm_p16C.x, 0)
                Dim nm_pt17 As New G2dPunto(int * 3 + larg * 2, vetFsMAXbishop(3) * scala)
                Dim nm_pgl As New G2dPoligono(4)
                nm_pg = New G2dPoligono(4)
                nm_pgl.Vertice(0) = nm_pt14
                nm_pgl.Vertice(1) = nm_pt15
                nm_pgl.Vertice(2) = nm_pt16
                nm_pgl.Vertice(3) = nm_pt17
                dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 255, 130, 32))
                dis.AggiungiTesto(nm_p16C, String.Format("{0:n3}", vetFsMAXbishop(3)), 0, nm_allinCentr, "Fs(3)Max", Color.Black)
            End If
            Dim nm_pt18 As New G2dPunto(int * 3 + larg * 3, vetFsMINbishop(3) * scala)
            Dim nm_pt19 As New G2dPunto(int * 3 + larg * 2, vetFsMINbishop(3) * scala)
            Dim nm_p20C As New G2dPunto((nm_pt14.x + larg / 2), vetFsMINbishop(3) * scala)
            nm_pg = New G2dPoligono(4)
            nm_pg.Vertice(0) = nm_pt14
            nm_pg.Vertice(1) = nm_pt15
            nm_pg.Vertice(2) = nm_pt18
            nm_pg.Vertice(3) = nm_pt19
            dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 255, 187, 32))
            ' The 0.5 threshold is measured in Fs, not in drawing units. At scale 100 (maxfs
            ' between 1.5 and 3) it is a 50-unit height difference, and at scale 3 it is only 1.5
            ' units.
            If (vetFsMAXbishop(3) - vetFsMINbishop(3)) < 0.5 Then
                dis.AggiungiTesto(nm_p20C, String.Format("{0:n3}", vetFsMINbishop(3)), 0, nm_allinSopra, "Fs(3)min", Color.Black)
            Else
                dis.AggiungiTesto(nm_p20C, String.Format("{0:n3}", vetFsMINbishop(3)), 0, nm_allinCentr, "Fs(3)min", Color.Black)
            End If
            Dim nm_p21 As New G2dPunto(nm_p20C.x, 0)
            dis.AggiungiTesto(nm_p21, vetStili(3), 0, nm_allinSopra, "Metodo", Color.Black)
            ' Slot 4 spans int*4 + larg*3 to int*4 + larg*4, which is 50..60 with int = 5 and larg
            ' = 10.
            If c > 3 Then
                Dim nm_pt22 As New G2dPunto(int * 4 + larg * 3, 0)
                Dim nm_pt23 As New G2dPunto(int * 4 + larg * 4, 0)
                If vetFsMAXbishop(4) <> vetFsMINbishop(4) Then
                    Dim nm_pt24 As New G2dPunto(int * 4 + larg * 4, vetFsMAXbishop(4) * scala)
                    Dim nm_p24C As New G2dPunto((nm_pt22.x + larg / 2), vetFsMAXbishop(4) * scala)
                    Dim nm_p24 As New G2dPunto(nm_p24C.x, 0)
                    Dim nm_pt25 As New G2dPunto(int * 4 + larg * 3, vetFsMAXbishop(4) * scala)
                    Dim nm_pgl As New G2dPoligono(4)
                    nm_pg = New G2dPoligono(4)
                    nm_pgl.Vertice(0) = nm_pt22
                    nm_pgl.Vertice(1) = nm_pt23
                    nm_pgl.Vertice(2) = nm_pt24
                    nm_pgl.Vertice(3) = nm_pt25
                    dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 255, 225, 30))
                    dis.AggiungiTesto(nm_p24C, String.Format("{0:n3}", vetFsMAXbishop(4)), 0, nm_allinCentr, "Fs(4)Max", Color.Black)
                End If
                Dim nm_pt26 As New G2dPunto(int * 4 + larg * 4, vetFsMINbishop(4) * scala)
                Dim nm_pt27 As New G2dPunto(int * 4 + larg * 3, vetFsMINbishop(4) * scala)
                Dim nm_p28C As New G2dPunto((nm_pt22.x + larg / 2), vetFsMINbishop(4) * scala)
                nm_pg = New G2dPoligono(4)
                nm_pg.Vertice(0) = nm_pt22
                nm_pg.Vertice(1) = nm_pt23
                nm_pg.Vertice(2) = nm_pt26
                nm_pg.Vertice(3) = nm_pt27
                dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 255, 255, 0))
                If (vetFsMAXbishop(4) - vetFsMINbishop(4)) < 0.5 Then
                    dis.AggiungiTesto(nm_p28C, String.Format("{0:n3}", vetFsMINbishop(4)), 0, nm_allinSopra, "Fs(4)min", Color.Black)
                Else
                    dis.AggiungiTesto(nm_p28C, String.Format("{0:n3}", vetFsMINbishop(4)), 0, nm_allinCentr, "Fs(4)min", Color.Black)
                End If
                Dim nm_p29 As New G2dPunto(nm_p28C.x, 0)
                dis.AggiungiTesto(nm_p29, vetStili(4), 0, nm_allinSopra, "Metodo", Color.Black)
                ' Slot 5 spans int*5 + larg*4 to int*5 + larg*5, which is 65..75 with int = 5 and
                ' larg = 10.
                If c > 4 Then
                    Dim nm_pt30 As New G2dPunto(int * 5 + larg * 4, 0)
                    Dim nm_pt31 As New G2dPunto(int * 5 + larg * 5, 0)
                    If vetFsMAXbishop(5) <> vetFsMINbishop(5) Then
                        Dim nm_pt32 As New G2dPunto(int * 5 + larg * 5, vetFsMAXbishop(5) * scala)
                        ' Here the top corners are built in the other order, but the polygon still
                        ' gets vertices base-left, base-right, top-right, top-left.
                        Dim nm_pt33 As New G2dPunto(int * 5 + larg * 4, vetFsMAXbishop(5) * scala) '(x1, y2 max)
                        Dim nm_p32C As New G2dPunto((nm_pt30.x + larg / 2), vetFsMAXbishop(5) * scala)
                        Dim nm_p32 As New G2dPunto(nm_p32C.x, 0)
                        Dim nm_pgl As New G2dPoligono(4)
                        nm_pg = New G2dPoligono(4)
                        nm_pgl.Vertice(0) = nm_pt30
                        nm_pgl.Vertice(1) = nm_pt31
                        nm_pgl.Vertice(2) = nm_pt32
                        nm_pgl.Vertice(3) = nm_pt33
                        dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 115, 227, 108))
                        dis.AggiungiTesto(nm_p32C, String.Format("{0:n3}", vetFsMAXbishop(5)), 0, nm_allinCentr, "Fs(5)Max", Color.Black)
                    End If
                    Dim nm_pt34 As New G2dPunto(int * 5 + larg * 5, vetFsMINbishop(5) * scala)
                    Dim nm_pt35 As New G2dPunto(int * 5 + larg * 4, vetFsMINbishop(5) * scala)
                    Dim nm_p36C As New G2dPunto((nm_pt30.x + larg / 2), vetFsMINbishop(5) * scala)
                    nm_pg = New G2dPoligono(4)
                    nm_pg.Vertice(0) = nm_pt30
                    nm_pg.Vertice(1) = nm_pt31
                    nm_pg.Vertice(2) = nm_pt34
                    nm_pg.Vertice(3) = nm_pt35
                    dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 182, 253, 147))
                    If (vetFsMAXbishop(5) - vetFsMINbishop(5)) < 0.5 Then
                        dis.AggiungiTesto(nm_p36C, String.Format("{0:n3}", vetFsMINbishop(5)), 0, nm_allinSopra, "Fs(5)min", Color.Black)
                    Else
                        dis.AggiungiTesto(nm_p36C, String.Format("{0:n3}", vetFsMINbishop(5)), 0, nm_allinCentr, "Fs(5)min", Color.Black)
                    End If
                    Dim nm_p37 As New G2dPunto(nm_p36C.x, 0)
                    dis.AggiungiTesto(nm_p37, vetStili(5), 0, nm_allinSopra, "Metodo", Color.Black)
                    ' Slot 6 spans int*6 + larg*5 to int*6 + larg*6, which is 80..90 with int = 5
                    ' and larg = 10.
                    If c > 5 Then
                        Dim nm_pt38 As New G2dPunto(int * 6 + larg * 5, 0)
                        Dim nm_pt39 As New G2dPunto(int * 6 + larg * 6, 0)
                        If vetFsMAXbishop(6) <> vetFsMINbishop(6) Then
                            Dim nm_pt40 As New G2dPunto(int * 6 + larg * 6, vetFsMAXbishop(6) * scala)
                            Dim nm_pt41 As New G2dPunto(int * 6 + larg * 5, vetFsMAXbishop(6) * scala)
                            Dim nm_p40C As New G2dPunto((nm_pt38.x + larg / 2), vetFsMAXbishop(6) * scala)
                            Dim nm_p40 As New G2dPunto(nm_p40C.x, 0)
                            Dim nm_pgl As New G2dPoligono(4)
                            nm_pg = New G2dPoligono(4)
                            nm_pgl.Vertice(0) = nm_pt38
                            nm_pgl.Vertice(1) = nm_pt39
                            nm_pgl.Vertice(2) = nm_pt40
                            nm_pgl.Vertice(3) = nm_pt41
                            dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 0, 128, 64))
                            dis.AggiungiTesto(nm_p40C, String.Format("{0:n3}", vetFsMAXbishop(6)), 0, nm_allinCentr, "Fs(6)Max", Color.Black)
                        End If
                        Dim nm_pt42 As New G2dPunto(int * 6 + larg * 6, vetFsMINbishop(6) * scala)
                        Dim nm_pt43 As New G2dPunto(int * 6 + larg * 5, vetFsMINbishop(6) * scala)
                        Dim nm_p44C As New G2dPunto((nm_pt38.x + larg / 2), vetFsMINbishop(6) * scala)
                        nm_pg = New G2dPoligono(4)
                        nm_pg.Vertice(0) = nm_pt38
                        nm_pg.Vertice(1) = nm_pt39
                        nm_pg.Vertice(2) = nm_pt42
                        nm_pg.Vertice(3) = nm_pt43
                        dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 0, 191, 96))
                        If (vetFsMAXbishop(6) - vetFsMINbishop(6)) < 0.5 Then
                            dis.AggiungiTesto(nm_p44C, String.Format("{0:n3}", vetFsMINbishop(6)), 0, nm_allinSopra, "Fs(6)min", Color.Black)
                        Else
                            dis.AggiungiTesto(nm_p44C, String.Format("{0:n3}", vetFsMINbishop(6)), 0, nm_allinCentr, "Fs(6)min", Color.Black)
                        End If
                        Dim nm_p45 As New G2dPunto(nm_p44C.x, 0)
                        dis.AggiungiTesto(nm_p45, vetStili(6), 0, nm_allinSopra, "Metodo", Color.Black)
                        ' Slot 7 spans int*7 + larg*6 to int*7 + larg*7, which is 95..105 with int
                        ' = 5 and larg = 10. Seven flag blocks above can fill at most seven slots.
                        If c > 6 Then
                            Dim nm_pt46 As New G2dPunto(int * 7 + larg * 6, 0)
                            Dim nm_pt47 As New G2dPunto(int * 7 + larg * 7, 0)
                            If vetFsMAXbishop(7) <> vetFsMINbishop(7) Then
                                Dim nm_pt48 As New G2dPunto(int * 7 + larg * 7, vetFsMAXbishop(7) * scala)
                                Dim nm_pt49 As New G2dPunto(int * 7 + larg * 6, vetFsMAXbishop(7) * scala)
                                Dim nm_p48C As New G2dPunto((nm_pt46.x + larg / 2), vetFsMAXbishop(7) * scala)
                                Dim nm_p48 As New G2dPunto(nm_p48C.x, 0)
                                Dim nm_pgl As New G2dPoligono(4)
                                nm_pg = New G2dPoligono(4)
                                nm_pgl.Vertice(0) = nm_pt46
                                nm_pgl.Vertice(1) = nm_pt47
                                nm_pgl.Vertice(2) = nm_pt48
                                nm_pgl.Vertice(3) = nm_pt49
                                dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 0, 0, 255))
                                dis.AggiungiTesto(nm_p48C, String.Format("{0:n3}", vetFsMAXbishop(7)), 0, nm_allinCentr, "Fs(7)Max", Color.Black)
                            End If
                            Dim nm_pt50 As New G2dPunto(int * 7 + larg * 7, vetFsMINbishop(7) * scala)
                            Dim nm_pt51 As New G2dPunto(int * 7 + larg * 6, vetFsMINbishop(7) * scala)
                            Dim nm_p52C As New G2dPunto((nm_pt46.x + larg / 2), vetFsMINbishop(7) * scala)
                            nm_pg = New G2dPoligono(4)
                            nm_pg.Vertice(0) = nm_pt46
                            nm_pg.Vertice(1) = nm_pt47
                            nm_pg.Vertice(2) = nm_pt50
                            nm_pg.Vertice(3) = nm_pt51
                            dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 184, 230, 254))
                            If (vetFsMAXbishop(7) - vetFsMINbishop(7)) < 0.5 Then
                                dis.AggiungiTesto(nm_p52C, String.Format("{0:n3}", vetFsMINbishop(7)), 0, nm_allinSopra, "Fs(7)min", Color.Black)
                            Else
                                dis.AggiungiTesto(nm_p52C, String.Format("{0:n3}", vetFsMINbishop(7)), 0, nm_allinCentr, "Fs(7)min", Color.Black)
                            End If
                            Dim nm_p53 As New G2dPunto(nm_p52C.x, 0)
                            dis.AggiungiTesto(nm_p53, vetStili(7), 0, nm_allinSopra, "Metodo", Color.Black)

                            ' Slot 8 spans int*8 + larg*7 to int*8 + larg*8, which is 110..120
                            ' with int = 5 and larg = 10.
                            If c > 7 Then
                                Dim nm_pt54 As New G2dPunto(int * 8 + larg * 7, 0)
                                Dim nm_pt55 As New G2dPunto(int * 8 + larg * 8, 0)
                                If vetFsMAXbishop(8) <> vetFsMINbishop(8) Then
                                    Dim nm_pt56 As New G2dPunto(int * 8 + larg * 8, vetFsMAXbishop(8) * scala)
                                    Dim nm_pt57 As New G2dPunto(int * 8 + larg * 7, vetFsMAXbishop(8) * scala)
                                    Dim nm_p56C As New G2dPunto((nm_pt54.x + larg / 2), vetFsMAXbishop(8) * scala)
                                    Dim nm_p56 As New G2dPunto(nm_p56C.x, 0)
                                    Dim nm_pgl As New G2dPoligono(4)
                                    nm_pg = New G2dPoligono(4)
                                    nm_pgl.Vertice(0) = nm_pt54
                                    nm_pgl.Vertice(1) = nm_pt55
                                    nm_pgl.Vertice(2) = nm_pt56
                                    nm_pgl.Vertice(3) = nm_pt57
                                    dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 83, 193, 253))
                                    dis.AggiungiTesto(nm_p56C, String.Format("{0:n3}", vetFsMAXbishop(8)), 0, nm_allinCentr, "Fs(8)Max", Color.Black)
                                End If
                                Dim nm_pt58 As New G2dPunto(int * 8 + larg * 8, vetFsMINbishop(8) * scala)
                                Dim nm_pt59 As New G2dPunto(int * 8 + larg * 7, vetFsMINbishop(8) * scala)
                                Dim nm_p60C As New G2dPunto((nm_pt54.x + larg / 2), vetFsMINbishop(8) * scala)
                                nm_pg = New G2dPoligono(4)
                                nm_pg.Vertice(0) = nm_pt54
                                nm_pg.Vertice(1) = nm_pt55
                                nm_pg.Vertice(2) = nm_pt58
                                nm_pg.Vertice(3) = nm_pt59
                                dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 184, 230, 254))
                                If (vetFsMAXbishop(8) - vetFsMINbishop(8)) < 0.5 Then
                                    dis.AggiungiTesto(nm_p60C, String.Format("{0:n3}", vetFsMINbishop(8)), 0, nm_allinSopra, "Fs(8)min", Color.Black)
                                Else
                                    dis.AggiungiTesto(nm_p60C, String.Format("{0:n3}", vetFsMINbishop(8)), 0, nm_allinCentr, "Fs(8)min", Color.Black)
                                End If
                                Dim nm_p61 As New G2dPunto(nm_p60C.x, 0)
                                dis.AggiungiTesto(nm_p61, vetStili(8), 0, nm_allinSopra, "Metodo", Color.Black)
                                ' Slot 9, the last index the arrays hold, has its base from int*9
                                ' + larg*8 to int*9 + larg*9, which is 125..135 with int = 5 and
                                ' larg = 10.
                                If c > 8 Then
                                    Dim nm_pt62 As New G2dPunto(int * 9 + larg * 8, 0)
                                    Dim nm_pt63 As New G2dPunto(int * 9 + larg * 9, 0)
                                    ' The max outline for slot 9 follows the same four-corner
                                    ' pattern as the earlier slots, and its label is anchored at
                                    ' the centre of its top edge.
                                    If vetFsMAXbishop(9) <> vetFsMINbishop(9) Then
                                        Dim nm_pt64 As New G2dPunto(int * 9 + larg * 9, vetFsMAXbishop(9) * scala)
                                        Dim nm_pt65 As New G2dPunto(int * 9 + larg * 8, vetFsMAXbishop(9) * scala)
                                        Dim nm_p64C As New G2dPunto((nm_pt62.x + larg / 2), vetFsMAXbishop(9) * scala)
                                        Dim nm_p64 As New G2dPunto(nm_p64C.x, 0)
                                        Dim nm_pgl As New G2dPoligono(4)
                                        nm_pg = New G2dPoligono(4)
                                        nm_pgl.Vertice(0) = nm_pt62
                                        nm_pgl.Vertice(1) = nm_pt63
                                        nm_pgl.Vertice(2) = nm_pt64
                                        nm_pgl.Vertice(3) = nm_pt65
                                        dis.AggiungiPoligono(nm_pgl, , Color.FromArgb(255, 150, 150, 150))
                                        dis.AggiungiTesto(nm_p64C, String.Format("{0:n3}", vetFsMAXbishop(9)), 0, nm_allinCentr, "Fs(9)Max", Color.Black)
                                    End If
                                    Dim nm_pt66 As New G2dPunto(int * 9 + larg, vetFsMINbishop(9) * scala)
                                    Dim nm_pt67 As New G2dPunto(int * 9, vetFsMINbishop(9) * scala)
                                    Dim nm_p68C As New G2dPunto((nm_pt62.x + larg / 2), vetFsMINbishop(9) * scala)
                                    nm_pg = New G2dPoligono(4)
                                    nm_pg.Vertice(0) = nm_pt62
                                    nm_pg.Vertice(1) = nm_pt63
                                    nm_pg.Vertice(2) = nm_pt66
                                    nm_pg.Vertice(3) = nm_pt67
                                    dis.AggiungiPoligono(nm_pg, , Color.FromArgb(255, 200, 200, 200))
                                    If (vetFsMAXbishop(9) - vetFsMINbishop(9)) < 0.5 Then
                                        dis.AggiungiTesto(nm_p68C, String.Format("{0:n3}", vetFsMINbishop(9)), 0, nm_allinSopra, "Fs(9)min", Color.Black)
                                    Else
                                        dis.AggiungiTesto(nm_p68C, String.Format("{0:n3}", vetFsMINbishop(9)), 0, nm_allinCentr, "Fs(9)min", Color.Black)
                                    End If
                                    ' The last method label is placed like the others: at the slot
                                    ' centre on the baseline, hanging below it.
                                    Dim nm_p69 As New G2dPunto(nm_p68C.x, 0)
                                    dis.AggiungiTesto(nm_p69, vetStili(9), 0, nm_allinSopra, "Metodo", Color.Black)

                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' This horizontal-axis arrow uses the vector supplied by the caller, so its length and
        ' direction are set outside. Its label is aligned top-right at the arrow.
        dis.AggiungiVettore(nm_pt, vx, True, , nm_allinSopraDx, , Color.Black)

        ' The vertical axis is labelled Fs, with bottom-right alignment. It is drawn last, after
        ' all bars and labels.
        dis.AggiungiVettore(nm_pt, nm_vett, True, "Fs", nm_allinBasso, , Color.Black)
    End Sub

End Module
