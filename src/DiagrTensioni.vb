' Shows, for the slip surface chosen in the stability analysis, the normal force N and shear force
' T on the base of each slice as two point diagrams, one per tab, on the CAD controls mnc_n and
' mnc_t. DisegnaDiagramma rebuilds a diagram from the shared gp_ arrays: it computes one value per
' slice with the formula of the active method (gp_metodo), picks a vertical scale from the largest
' value, then draws axes, one circle per slice, optional joining segments and optional slice
' numbers. The form load and the tab change draw the selected tab. The buttons and checkboxes
' write their choice back into the global gp_ colour and visibility flags, so it persists, and
' then redraw. Which quantity is computed, and which control gets the background colour, depend on
' tab_tensioni.SelectedIndex and not on the control passed in, so callers pass the control that
' belongs to the selected tab.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Math
Imports IS_OmniaISCond03.Calcoli
Imports IS_OmniaISCond03.SismaNTC
Imports OmniaIS
Imports OmniaIS.G2d
Imports IS_OmniaISBase.CDP
Imports IS_OmniaISCond03


Public Class DiagrTensioni

    Public Sub New()
        InitializeComponent()
        ' Font scaling for screen DPI is applied only when this global option is set.
        If g_dp.ParGlo(0).ParBoolean(1) Then
            WGui.ScalaFontDpi(Me, 96)
        End If
    End Sub

    Private Sub DiagrTensioni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the N diagram is drawn at load, because tab 0 is selected at that point.
        ' CadVistaOttimizza then fits the view to what was drawn.
        DisegnaDiagramma(mnc_n, gp_col1tens, gp_vednumN)
        mnc_n.CadVistaOttimizza(1)

        ' Both tabs carry the same caption naming the method used. A method outside these seven
        ' leaves the labels as set in the designer.
        If gp_metodo = MetodiStrisce.fellenius Then
            lb_nmetodo.Text = "CALCOLO ESEGUITO CON FELLENIUS"
            lb_tmetodo.Text = "CALCOLO ESEGUITO CON FELLENIUS"
        ElseIf gp_metodo = MetodiStrisce.bishop Then
            lb_nmetodo.Text = "CALCOLO ESEGUITO CON BISHOP SEMPLIFICATO"
            lb_tmetodo.Text = "CALCOLO ESEGUITO CON BISHOP SEMPLIFICATO"
        ElseIf gp_metodo = MetodiStrisce.janbusem Then
            lb_nmetodo.Text = "CALCOLO ESEGUITO CON JANBU SEMPLIFICATO"
            lb_tmetodo.Text = "CALCOLO ESEGUITO CON JANBU SEMPLIFICATO"
        ElseIf gp_metodo = MetodiStrisce.janbucom Then
            lb_nmetodo.Text = "CALCOLO ESEGUITO CON JANBU COMPLETO"
            lb_tmetodo.Text = "CALCOLO ESEGUITO CON JANBU COMPLETO"
        ElseIf gp_metodo = MetodiStrisce.morgprice Then
            lb_nmetodo.Text = "CALCOLO ESEGUITO CON GLE / MORGESTERN & PRICE"
            lb_tmetodo.Text = "CALCOLO ESEGUITO CON GLE / MORGESTERN & PRICE"
        ElseIf gp_metodo = MetodiStrisce.spencer Then
            lb_nmetodo.Text = "CALCOLO ESEGUITO CON SPENCER"
            lb_tmetodo.Text = "CALCOLO ESEGUITO CON SPENCER"
        ElseIf gp_metodo = MetodiStrisce.sarma Then
            lb_nmetodo.Text = "CALCOLO ESEGUITO CON SARMA"
            lb_tmetodo.Text = "CALCOLO ESEGUITO CON SARMA"
        End If

        ' The checkboxes start from the persisted global flags, so the user's last choice is shown
        ' again when the form reopens.
        If gp_vednumN = True Then NumeriVertici.Checked = True Else NumeriVertici.Checked = False
        If gp_vednumT = True Then NumeriVerticiT.Checked = True Else NumeriVerticiT.Checked = False

        If gp_vedlinN = True Then UnisciVertici.Checked = True Else UnisciVertici.Checked = False
        If gp_vedlinT = True Then UnisciVerticiT.Checked = True Else UnisciVerticiT.Checked = False

    End Sub
    ''' <summary>
    ''' Computes and draws one diagram on dis. col1 is the background colour and numeri controls the
    ''' slice numbers. Whether segments join the points is read directly from gp_vedlinN or
    ''' gp_vedlinT.
    ''' </summary>
    Private Sub DisegnaDiagramma(ByVal dis As ICadDisegno, ByVal col1 As Color, ByVal numeri As Boolean)
        Dim fscel As Double
        Dim phi As Double
        Dim cc As Double
        ' One entry per slice, indexed by r. Only 0 to gp_numpal-2 are filled, because gp_numpal
        ' boundary abscissae bound gp_numpal-1 slices.
        Dim a2N(gp_numpal) As Double
        Dim a2T(gp_numpal) As Double
        Dim t_jan_c(gp_numpal) As Double

        Dim yscala As Double
        Dim syscala As Double

        Dim pressidr, compresleft As Double
        Dim ppun1, Ppun2 As G2dPunto
        Dim W As Double
        Dim H As Double
        Dim ppunt(3) As G2dPunto
        Dim ccol(3) As Color

        Dim i1, i2, i3, i4 As G2d.Allineamento

        ' Everything goes on the "Tensioni" layer. An existing layer is activated and emptied, so
        ' each call replaces the previous drawing instead of overlaying it.
        If dis.Livelli.Contiene("Tensioni") = False Then
            dis.Livelli.Crea("Tensioni", True)
        Else
            If dis.Livelli.Contiene("Tensioni") = True Then
                dis.Livelli.Attiva("Tensioni")
                dis.SvuotaLivelloAttivo()
            End If
        End If

        ' Label alignments for the x axis, the y axis and the slice numbers. i3 is created but
        ' nothing here draws with it.
        i1 = New G2d.Allineamento(AllinOriz.Destra, AllinVert.Basso)
        i2 = New G2d.Allineamento(AllinOriz.Destra, AllinVert.Alto)
        i3 = New G2d.Allineamento(AllinOriz.Sinistra, AllinVert.Basso)
        i4 = New G2d.Allineamento(AllinOriz.Centro, AllinVert.Alto)

        Dim tgalf As Double
        ' Despite their names, ymin ends up as the largest N (it starts at minus infinity and
        ' takes larger values) and ymax as the smallest N, capped at 0. In the same way, ymax2
        ' becomes the largest T and ymin2 the smallest T, capped at 0.
        Dim ymin As Double = Double.NegativeInfinity
        Dim ymax As Double = 0
        Dim ymin2 As Double = 0
        Dim ymax2 As Double = Double.NegativeInfinity

        Dim uplen, upfor As Double

        Dim uw As Double
        Dim pfw As Double

        Dim Up As Double
        Dim ps1 As G2dPunto
        Dim ps2 As G2dPunto

        ' Slice r lies between boundaries r and r+1 of gp_xpalet/gp_ypalet, which are the base
        ' endpoints of the slice.
        For r = 0 To gp_numpal - 2

            ' compresleft sums the slice widths into the total horizontal extent. It later drives
            ' the x scale, the text height and the circle radius.
            compresleft = compresleft + gp_xpalet(r + 1) - gp_xpalet(r)
            W = gp_pesstr(r)
            ' Base inclination in radians. Abs makes it non-negative whichever way the base
            ' slopes.
            tgalf = Atan(Abs(gp_ypalet(r) - gp_ypalet(r + 1)) / (gp_xpalet(r + 1) - gp_xpalet(r)))
            H = gp_lungst(r)

            ' Soil properties come from the soil indexed by the last entry of this slice's
            ' gp_punterpol row, at position gp_npolig(r)-1. Undrained soils use gp_rtnond as
            ' cohesion with zero friction. Other soils convert their friction angle from degrees
            ' to radians.
            If gp_legter(gp_punterpol(r, gp_npolig(r) - 1)) = LeggeCostitutivaTerre.nondren Then
                cc = gp_rtnond(gp_punterpol(r, gp_npolig(r) - 1))
                phi = 0
            Else
                cc = gp_coesio(gp_punterpol(r, gp_npolig(r) - 1))
                phi = gp_angatt(gp_punterpol(r, gp_npolig(r) - 1)) * PI / 180
            End If

            ' The pore pressure on the base comes from the two base endpoints only when gp_attfal
            ' is set. Otherwise it is zero, which removes the water terms from every formula
            ' below.
            If gp_attfal Then
                ps1 = New G2dPunto(gp_xpalet(r), gp_ypalet(r))
                ps2 = New G2dPunto(gp_xpalet(r + 1), gp_ypalet(r + 1))
                pressidr = ModuloCalcoli.CalcolaPressIdrostatica(ps1, ps2)
            Else
                pressidr = 0
            End If

            ' Extra terms used only by complete Janbu. pfw stays 0, so W later grows only by Up.
            ' Up starts at 0 and is handed to TrovaCaricoAcqua with the endpoints taken from
            ' gp_ysupal when gp_attfal is set.
            If gp_metodo = MetodiStrisce.janbucom Then
                uw = 0
                pfw = 0
                upfor = 0
                If gp_attcar Then
                    ps1 = New G2dPunto(gp_xpalet(r), gp_ypalet(r))
                    ps2 = New G2dPunto(gp_xpalet(r + 1), gp_ypalet(r + 1))
                End If

                Up = 0
                If gp_attfal Then
                    ppun1 = New G2dPunto(gp_xpalet(r), gp_ysupal(r))
                    Ppun2 = New G2dPunto(gp_xpalet(r + 1), gp_ysupal(r + 1))
                    ModuloCalcoli.TrovaCaricoAcqua(ppun1, Ppun2, Up)
                End If
            End If

            ' The N tab computes only a2N. The T tab recomputes N where the shear formula needs
            ' it.
            If tab_tensioni.SelectedIndex = 0 Then
                ' Fellenius N = W·cosα − u·l, where pressidr is the pressure and H the length from
                ' gp_lungst, and no factor of safety appears.
                If gp_metodo = MetodiStrisce.fellenius Then
                    a2N(r) = W * Cos(tgalf) - pressidr * H
                ElseIf gp_metodo = MetodiStrisce.bishop Then
                    ' The factor of safety is the one stored for the selected surface,
                    ' gp_supsel(gp_censel), at centre gp_censel.
                    fscel = gp_fsbishop(gp_supsel(gp_censel), gp_censel)
                    ' Simplified Bishop: N = (W − u·l·cosα − c·l·sinα/F) / (cosα + sinα·tanφ/F).
                    ' Example: W=100, u=0, c=10, l=2, sinα=0.6, cosα=0.8, φ=0, F=2 gives (100 −
                    ' 6)/0.8 = 117.5.
                    a2N(r) = (W - pressidr * H * Cos(tgalf) - (1 / fscel) * cc * H * Sin(tgalf)) / (Cos(tgalf) + (1 / fscel) * Sin(tgalf) * Tan(phi))
                ElseIf gp_metodo = MetodiStrisce.janbusem Then
                    ' Circular surfaces read F from the per-centre table. Generic surfaces read it
                    ' from the array indexed by gp_supgen_sel.
                    If gp_suprot = SuperficiRottura.circolare Then
                        fscel = gp_fsjanbus(gp_supsel(gp_censel), gp_censel)
                    ElseIf gp_suprot = SuperficiRottura.generica Then
                        fscel = gp_fsjans_sgen(gp_supgen_sel)
                    End If
                    a2N(r) = (W - pressidr * H * Cos(tgalf) - (1 / fscel) * cc * H * Sin(tgalf)) / (Cos(tgalf) + (1 / fscel) * Sin(tgalf) * Tan(phi))
                ElseIf gp_metodo = MetodiStrisce.janbucom Then
                    If gp_suprot = SuperficiRottura.circolare Then
                        fscel = gp_fsjanbuc(gp_supsel(gp_censel), gp_censel)
                    ElseIf gp_suprot = SuperficiRottura.generica Then
                        fscel = gp_fsjanc_sgen(gp_supgen_sel)
                    End If
                    ' Complete Janbu adds the water load Up to W and the difference of the gp_x_jc
                    ' terms at the two slice sides, t_jan_c, to the numerator. The pore pressure
                    ' enters through tanφ inside the F-scaled term.
                    W = W + pfw + Up
                    t_jan_c(r) = gp_x_jc(r + 1) - gp_x_jc(r)
                    a2N(r) = (W + t_jan_c(r) - (1 / fscel) * (cc * H - pressidr * H * Tan(phi)) * Sin(tgalf)) / (Cos(tgalf) + (1 / fscel) * Sin(tgalf) * Tan(phi))
                ElseIf gp_metodo = MetodiStrisce.morgprice Then
                    If gp_suprot = SuperficiRottura.circolare Then
                        fscel = gp_fsmorpri(gp_supsel(gp_censel), gp_censel)
                    ElseIf gp_suprot = SuperficiRottura.generica Then
                        fscel = gp_fsmpri_sgen(gp_supgen_sel)
                    End If
                    ' Morgenstern-Price, Spencer and Sarma are not recomputed here. The per-slice
                    ' forces are read from the arrays filled by the analysis.
                    a2N(r) = gp_n_mp(r)
                ElseIf gp_metodo = MetodiStrisce.spencer Then
                    If gp_suprot = SuperficiRottura.circolare Then
                        fscel = gp_fsspence(gp_supsel(gp_censel), gp_censel)
                    ElseIf gp_suprot = SuperficiRottura.generica Then
                        fscel = gp_fsspen_sgen(gp_supgen_sel)
                    End If
                    a2N(r) = gp_n_sp(r)
                ElseIf gp_metodo = MetodiStrisce.sarma Then
                    a2N(r) = gp_n_sa(r)
                End If

                ' Running extremes used for the axis length and the scale choice below.
                If a2N(r) > ymin Then ymin = a2N(r)
                If a2N(r) < ymax Then ymax = a2N(r)

            ElseIf tab_tensioni.SelectedIndex = 1 Then
                If gp_metodo = MetodiStrisce.fellenius Then
                    ' Fellenius shear is the weight component along the base, W·sinα.
                    a2T(r) = W * Sin(tgalf)
                ElseIf gp_metodo = MetodiStrisce.bishop Then
                    fscel = gp_fsbishop(gp_supsel(gp_censel), gp_censel)
                    a2N(r) = (W - pressidr * H * Cos(tgalf) - (1 / fscel) * cc * H * Sin(tgalf)) / (Cos(tgalf) + (1 / fscel) * Sin(tgalf) * Tan(phi))
                    ' Mobilised shear T = (c·l + N·tanφ)/F, using the N just computed. In the
                    ' Bishop example above, T = (10·2 + 0)/2 = 10.
                    a2T(r) = (1 / fscel) * (cc * H + (a2N(r)) * Tan(phi))
                ElseIf gp_metodo = MetodiStrisce.janbusem Then
                    If gp_suprot = SuperficiRottura.circolare Then
                        fscel = gp_fsjanbus(gp_supsel(gp_censel), gp_censel)
                    ElseIf gp_suprot = SuperficiRottura.generica Then
                        fscel = gp_fsjans_sgen(gp_supgen_sel)
                    End If
                    a2N(r) = (W - pressidr * H * Cos(tgalf) - (1 / fscel) * cc * H * Sin(tgalf)) / (Cos(tgalf) + (1 / fscel) * Sin(tgalf) * Tan(phi))
                    a2T(r) = (1 / fscel) * (cc * H + (a2N(r)) * Tan(phi))
                ElseIf gp_metodo = MetodiStrisce.janbucom Then
                    If gp_suprot = SuperficiRottura.circolare Then
                        fscel = gp_fsjanbuc(gp_supsel(gp_censel), gp_censel)
                    ElseIf gp_suprot = SuperficiRottura.generica Then
                        fscel = gp_fsjanc_sgen(gp_supgen_sel)
                    End If
                    W = W + pfw + Up
                    t_jan_c(r) = gp_x_jc(r + 1) - gp_x_jc(r)
                    a2N(r) = (W + t_jan_c(r) - (1 / fscel) * (cc * H - pressidr * H * Tan(phi)) * Sin(tgalf)) / (Cos(tgalf) + (1 / fscel) * Sin(tgalf) * Tan(phi))
                    a2T(r) = (1 / fscel) * (cc * H + (a2N(r)) * Tan(phi))
                ElseIf gp_metodo = MetodiStrisce.morgprice Then
                    If gp_suprot = SuperficiRottura.circolare Then
                        fscel = gp_fsmorpri(gp_supsel(gp_censel), gp_censel)
                    ElseIf gp_suprot = SuperficiRottura.generica Then
                        fscel = gp_fsmpri_sgen(gp_supgen_sel)
                    End If
                    a2T(r) = gp_t_mp(r)
                ElseIf gp_metodo = MetodiStrisce.spencer Then
                    If gp_suprot = SuperficiRottura.circolare Then
                        fscel = gp_fsspence(gp_supsel(gp_censel), gp_censel)
                    ElseIf gp_suprot = SuperficiRottura.generica Then
                        fscel = gp_fsspen_sgen(gp_supgen_sel)
                    End If
                    a2T(r) = gp_t_sp(r)
                ElseIf gp_metodo = MetodiStrisce.sarma Then
                    a2T(r) = gp_t_sa(r)
                End If

                ' The largest T sets the scale for the T tab, and the smallest T, capped at 0,
                ' sets where the y axis starts.
                If a2T(r) > ymax2 Then ymax2 = a2T(r)
                If a2T(r) < ymin2 Then ymin2 = a2T(r)
            End If
        Next

        ' Horizontal exaggeration: one unit of slice abscissa is drawn as 10 drawing units.
        syscala = 10

        Dim stile1 As CadStileTratto
        stile1 = dis.Stili.AggiungiStileTratto(0.08, True)

        dis.Stili.AttivaStileRetino(0)

        Dim vetst As CadStileVettore
        vetst = dis.Stili.AggiungiStileVettore(1.0, "Arial", True)
        vetst.Asta.Spessore = 0.005

        Dim Ppun, Ppun3 As G2dPunto
        Dim vet2, vet3, vet4 As G2dVettore

        Ppun = New G2dPunto(0, 0)
        Ppun3 = New G2dPunto(compresleft * syscala, 0)

        ' The x axis runs from the origin one third beyond the total slice width.
        vet2 = New G2dVettore((compresleft + compresleft / 3) * syscala, 0)
        dis.AggiungiVettore(Ppun, vet2, True, "Distanza", i1, "|asse x|", Color.Blue)

        If tab_tensioni.SelectedIndex = 0 Then

            mnc_n.BackColor = col1
            ' A largest N of zero gives nothing to plot, so the user is told and drawing stops
            ' after the x axis.
            If ymin / compresleft = 0 Then
                MessageBox.Show("Impossibile disegnare il grafico", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The vertical scale and the text/arrow size are picked from the ratio of the largest
            ' N to the total width. Example: width 20 and largest N 60 give ratio 3, so yscala =
            ' 2.5 and uplen = 20/30 ≈ 0.67. A ratio outside (0, 500] matches no branch and leaves
            ' yscala and uplen at 0.
            If ymin / compresleft > 0 And ymin / compresleft <= 1 Then
                yscala = 3.5
                uplen = compresleft / 30
            ElseIf ymin / compresleft > 1 And ymin / compresleft <= 5 Then
                yscala = 2.5
                uplen = compresleft / 30
            ElseIf ymin / compresleft > 5 And ymin / compresleft <= 10 Then
                yscala = 1.0
                uplen = compresleft / 25
            ElseIf ymin / compresleft > 10 And ymin / compresleft <= 20 Then
                yscala = 0.5
                uplen = compresleft / 25
            ElseIf ymin / compresleft > 20 And ymin / compresleft <= 50 Then
                yscala = 0.25
                uplen = compresleft / 22
            ElseIf ymin / compresleft > 50 And ymin / compresleft <= 150 Then
                yscala = 0.1
                uplen = compresleft / 20
            ElseIf ymin / compresleft > 150 And ymin / compresleft <= 250 Then
                yscala = 0.05
                uplen = compresleft / 10
            ElseIf ymin / compresleft > 250 And ymin / compresleft <= 500 Then
                yscala = 0.025
                uplen = compresleft / 10
            End If

            vetst.Testo.Altezza = uplen
            vetst.DimensioniPuntaFreccia = uplen

            ' The y axis starts at the smallest N (0 or below) and is long enough to pass the
            ' largest N by a third of it.
            Ppun = New G2dPunto(0, ymax * yscala)
            vet3 = New G2dVettore(0, (Abs(ymax) + ymin + ymin / 3) * yscala)

            dis.AggiungiVettore(Ppun, vet3, True, "N", i2, "|asse y|", Color.Blue)

        ElseIf tab_tensioni.SelectedIndex = 1 Then
            ' Same scale bands as the N tab, but the text size divisors differ.
            mnc_t.BackColor = col1
            If ymax2 / compresleft = 0 Then
                MessageBox.Show("Impossibile disegnare il grafico", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If ymax2 / compresleft > 0 And ymax2 / compresleft <= 1 Then
                yscala = 3.5
                uplen = compresleft / 30
            ElseIf ymax2 / compresleft > 1 And ymax2 / compresleft <= 5 Then
                yscala = 2.5
                uplen = compresleft / 25
            ElseIf ymax2 / compresleft > 5 And ymax2 / compresleft <= 10 Then
                yscala = 1.0
                uplen = compresleft / 20
            ElseIf ymax2 / compresleft > 10 And ymax2 / compresleft <= 20 Then
                yscala = 0.5
                uplen = compresleft / 20
            ElseIf ymax2 / compresleft > 20 And ymax2 / compresleft <= 50 Then
                yscala = 0.25
                uplen = compresleft / 20
            ElseIf ymax2 / compresleft > 50 And ymax2 / compresleft <= 150 Then
                yscala = 0.1
                uplen = compresleft / 22
            ElseIf ymax2 / compresleft > 150 And ymax2 / compresleft <= 250 Then
                yscala = 0.05
                uplen = compresleft / 25
            ElseIf ymax2 / compresleft > 250 And ymax2 / compresleft <= 500 Then
                yscala = 0.025
                uplen = compresleft / 25
            End If

            vetst.Testo.Altezza = uplen
            vetst.DimensioniPuntaFreccia = uplen

            ' When the largest T exceeds 1, the y axis passes it by a fifth. Otherwise the axis is
            ' made four times the largest T.
            If ymax2 > 1 Then
                Ppun = New G2dPunto(0, ymin2 * yscala)
                vet3 = New G2dVettore(0, (Abs(ymin2) + ymax2 + ymax2 / 5) * yscala)
                dis.AggiungiVettore(Ppun, vet3, True, "T", i2, "|asse y|", Color.Blue)
            Else
                Ppun = New G2dPunto(0, ymin2 * yscala)
                vet4 = New G2dVettore(0, (Abs(ymin2) + (ymax2 * 4)) * yscala)
                dis.AggiungiVettore(Ppun, vet4, True, "T", i2, "|asse y|", Color.Blue)
            End If
        End If

        Dim startx As Double
        ' Points are shifted so that the first slice boundary falls on the y axis.
        startx = gp_xpalet(0)

        Dim stile5 As CadStileTesto
        stile5 = dis.Stili.AggiungiStileTesto(uplen, "Arial", True)

        For r = 0 To gp_numpal - 2

            If tab_tensioni.SelectedIndex = 0 Then
                ' Each point sits at the horizontal midpoint of its slice. Its height is the value
                ' times the chosen vertical scale.
                ppun1 = New G2dPunto(((gp_xpalet(r) + (gp_xpalet(r + 1) - gp_xpalet(r)) / 2) - startx) * syscala, a2N(r) * yscala)
                dis.Stili.AttivaStileTratto("Nascosto")
                ' Circle radius is a seventh of the total width. The label multiplies the stored
                ' value by 100 and shows it in daN, with no decimals.
                dis.AggiungiCerchio(ppun1, compresleft / 7, String.Format("N={0:n0} daN", a2N(r) * 100), Color.Red)

                If gp_vedlinN Then
                    ' The last slice has no next point, so it gets no joining segment.
                    If r < gp_numpal - 2 Then
                        Ppun2 = New G2dPunto(((gp_xpalet(r + 1) + (gp_xpalet(r + 2) - gp_xpalet(r + 1)) / 2) - startx) * syscala, a2N(r + 1) * yscala)
                        ' A thin dash style is added before each segment.
                        dis.Stili.AggiungiStileTratto(0.005, True)
                        dis.AggiungiSegmento(ppun1, Ppun2, "", Color.Red)
                    End If
                End If
            Else
                ppun1 = New G2dPunto(((gp_xpalet(r) + (gp_xpalet(r + 1) - gp_xpalet(r)) / 2) - startx) * syscala, a2T(r) * yscala)
                dis.Stili.AttivaStileTratto("Nascosto")
                dis.AggiungiCerchio(ppun1, compresleft / 7, String.Format("T={0:n0} daN", a2T(r) * 100), Color.Red)

                If gp_vedlinT Then
                    If r < gp_numpal - 2 Then
                        Ppun2 = New G2dPunto(((gp_xpalet(r + 1) + (gp_xpalet(r + 2) - gp_xpalet(r + 1)) / 2) - startx) * syscala, a2T(r + 1) * yscala)
                        dis.Stili.AggiungiStileTratto(0.005, True)
                        dis.AggiungiSegmento(ppun1, Ppun2, "", Color.Red)
                    End If

                End If
            End If
            If numeri = True Then
                ' Slices are numbered from 1 at their point, centred above it.
                dis.AggiungiTesto(ppun1, String.Format("{0:n0}", r + 1), 0, i4, "", Color.Red)
            End If

        Next

    End Sub

    ''' <summary>
    ''' The selected tab determines which control, background colour and numbering flag are used, in
    ''' line with DisegnaDiagramma choosing the quantity from the same index. The view is refitted
    ''' after the redraw.
    ''' </summary>
    Private Sub tab_tensioni_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tab_tensioni.SelectedIndexChanged
        If tab_tensioni.SelectedIndex = 0 Then
            DisegnaDiagramma(mnc_n, gp_col1tens, gp_vednumN)
            mnc_n.CadVistaOttimizza(1)
        Else
            DisegnaDiagramma(mnc_t, gp_col3tens, gp_vednumT)
            mnc_t.CadVistaOttimizza(1)
        End If
    End Sub

#Region " Bottoni e checkbox "

    ''' <summary>
    ''' The chosen colour is kept in the global so that later redraws and reopened forms reuse it.
    ''' </summary>
    Private Sub ColoreSfondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColoreSfondo.Click
        If dlg_colore.ShowDialog = Windows.Forms.DialogResult.OK Then
            gp_col1tens = dlg_colore.Color
            DisegnaDiagramma(mnc_n, gp_col1tens, gp_vednumN)
        End If

    End Sub

    Private Sub NumeriVertici_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumeriVertici.Click
        If (NumeriVertici.Checked = True) Then
            gp_vednumN = True
        Else
            gp_vednumN = False
        End If
        DisegnaDiagramma(mnc_n, gp_col1tens, gp_vednumN)

    End Sub
    ''' <summary>
    ''' Passes the numbering flag, because DisegnaDiagramma reads the joining flag gp_vedlinN
    ''' itself.
    ''' </summary>
    Private Sub UnisciVertici_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnisciVertici.Click
        If (UnisciVertici.Checked = True) Then
            gp_vedlinN = True
        Else
            gp_vedlinN = False
        End If
        DisegnaDiagramma(mnc_n, gp_col1tens, gp_vednumN)

    End Sub
    ''' <summary>
    ''' Copies the whole N drawing to the clipboard through the CAD control.
    ''' </summary>
    Private Sub Copia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copia.Click
        mnc_n.CadAppuntiCopiaTutto()
    End Sub

    ''' <summary>
    ''' Renders the N control to a 1200-unit bitmap, saves it as JPEG at the chosen path and then
    ''' releases the bitmap.
    ''' </summary>
    Private Sub Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Salva.Click
        SaveFileDialog1.Filter = "file JPG (*.jpg)|*.jpg|Tutti i file (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.DefaultExt = "jpg"
        SaveFileDialog1.FileName = "*.jpg"
        If (SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Dim bmp1 As Bitmap
            bmp1 = mnc_n.CadImmagineBitmap(1200)
            bmp1.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            bmp1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared print preview for the N control.
    ''' </summary>
    Private Sub Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stampa.Click
        g_dp.ApriAnteprimaStampa(Me, mnc_n)
    End Sub

    ''' <summary>
    ''' Redraws on mnc_t. Like the other T tab buttons, this assumes the T tab is selected, because
    ''' DisegnaDiagramma picks the quantity from the tab index.
    ''' </summary>
    Private Sub ColoreT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColoreT.Click
        If dlg_colore.ShowDialog = Windows.Forms.DialogResult.OK Then
            gp_col3tens = dlg_colore.Color
            DisegnaDiagramma(mnc_t, gp_col3tens, gp_vednumT)
        End If

    End Sub
    Private Sub NumeriVerticiT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumeriVerticiT.Click
        If (NumeriVerticiT.Checked = True) Then
            gp_vednumT = True
        Else
            gp_vednumT = False
        End If
        DisegnaDiagramma(mnc_t, gp_col3tens, gp_vednumT)

    End Sub
    ''' <summary>
    ''' Passes the numbering flag, because DisegnaDiagramma reads the joining flag gp_vedlinT
    ''' itself.
    ''' </summary>
    Private Sub UnisciVerticiT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnisciVerticiT.Click
        If (UnisciVerticiT.Checked = True) Then
            gp_vedlinT = True
        Else
            gp_vedlinT = False
        End If
        DisegnaDiagramma(mnc_t, gp_col3tens, gp_vednumT)

    End Sub
    Private Sub CopiaT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopiaT.Click
        mnc_t.CadAppuntiCopiaTutto()
    End Sub

    Private Sub SalvaT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaT.Click
        SaveFileDialog1.Filter = "file JPG (*.jpg)|*.jpg|Tutti i file (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.DefaultExt = "jpg"
        SaveFileDialog1.FileName = "*.jpg"
        If (SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Dim bmp1 As Bitmap
            bmp1 = mnc_t.CadImmagineBitmap(1200)
            bmp1.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            bmp1.Dispose()
        End If
    End Sub

    Private Sub StampaT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampaT.Click
        g_dp.ApriAnteprimaStampa(Me, mnc_t)
    End Sub

    ''' <summary>
    ''' Hit test with a tolerance of 10 around the click. Only a circle entity replaces the tooltip
    ''' text, with the info the control returns for it.
    ''' </summary>
    Private Sub mnc_n_ISCadMouseClick(ByVal sender As Object, ByVal e As OmniaIS.CtrMiniCad.ISCadMouseEventArgs) Handles mnc_n.ISCadMouseClick
        Dim nomeEnt, info As String
        nomeEnt = String.Empty
        info = String.Empty
        mnc_n.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, nomeEnt, info)
        Select Case nomeEnt
            Case "Cerchio"
                ToolTip1.SetToolTip(mnc_n, info)
        End Select
    End Sub

    ''' <summary>
    ''' Same hit test as on the N control, here showing the info of a circle on the T diagram.
    ''' </summary>
    Private Sub mnc_t_ISCadMouseClick(ByVal sender As Object, ByVal e As OmniaIS.CtrMiniCad.ISCadMouseEventArgs) Handles mnc_t.ISCadMouseClick
        Dim nomeEnt, info As String
        nomeEnt = String.Empty
        info = String.Empty
        mnc_t.CadRicercaInfo(e.PuntoMouse.X, e.PuntoMouse.Y, 10, nomeEnt, info)
        Select Case nomeEnt
            Case "Cerchio"
                ToolTip1.SetToolTip(mnc_t, info)
        End Select
    End Sub

    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Esci.Click
        Close()
    End Sub

#End Region


End Class
