''' <summary>
''' Form that shows the geometry and the computed forces of one slice at a time, picked from a combo
''' listing gp_numpal - 1 slices. Load sets units and rounding on the numeric fields, draws the
''' slice in mnc_striscia and the failure surfaces on the shared canvas passed in through Minicad,
''' then calls AggiornaControlli. AggiornaControlli is the shared refresh path used by Load, the
''' combo handler and the tab handler. It reads the global gp_ arrays at slice index ind and at its
''' right neighbour ind + 1. The b_eventoff flag stops programmatic combo changes from re-entering
''' it, and closing the form sets gp_evidoff before one last highlight call.
''' </summary>
Public Class CarattStrisce

    ''' <summary>
    ''' True while the code itself is changing controls, so NomeStrisce_SelectedIndexChanged ignores
    ''' the events this raises; Load and AggiornaControlli set it on entry and clear it on exit.
    ''' </summary>
    Dim b_eventoff As Boolean
    ''' <summary>
    ''' Canvas owned by the caller and shared with it; every drawing and highlight call here goes to
    ''' it, so it must be set through Minicad before the form loads, or the first m_cad access in
    ''' Load throws NullReferenceException.
    ''' </summary>
    Private m_cad As OmniaIS.CtrMiniCad

    ''' <summary>
    ''' InitializeComponent must run first, because ScalaFontDpi works on the controls it creates;
    ''' the scaling runs only when the global ParBoolean(1) flag is True.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If g_dp.ParGlo(0).ParBoolean(1) = True Then
            OmniaIS.WGui.ScalaFontDpi(Me)
        End If

    End Sub

    ''' <summary>
    ''' Assign this before showing the form: Load dereferences m_cad right away, and this form keeps
    ''' only the reference, not its own canvas.
    ''' </summary>
    Public Property Minicad As OmniaIS.CtrMiniCad
        Get
            Return m_cad
        End Get
        Set(ByVal value As OmniaIS.CtrMiniCad)
            m_cad = value
        End Set
    End Property

    ''' <summary>
    ''' Order matters here: units are set before any NumValore is written, the combo is filled while
    ''' b_eventoff is True, and surfaces are drawn before EvidenziaStriscia marks the current slice
    ''' on top of them.
    ''' </summary>
    Private Sub CarattStrisce_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'introduce riferimento per livelli
        mnc_striscia.CadLivelli.Crea("Striscia")
        mnc_forze.CadLivelli.Crea("Striscia")

        ' Raised before the combo is filled and its SelectedIndex set, so those changes do not run
        ' the combo handler; AggiornaControlli is called directly further down.
        b_eventoff = True
        ' Opposite of FormClosing, which sets gp_evidoff to True before its own EvidenziaStriscia
        ' call.
        gp_evidoff = False
        ' Every length field below gets the length quantity, unit index 1 and no rounding, so the
        ' converted values show unrounded.
        num_x1.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_x1.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_x1.NumIndiceUnita = 1
        num_x2.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_x2.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_x2.NumIndiceUnita = 1
        num_x3.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_x3.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_x3.NumIndiceUnita = 1
        num_x4.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_x4.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_x4.NumIndiceUnita = 1

        num_y1.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_y1.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_y1.NumIndiceUnita = 1
        num_y2.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_y2.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_y2.NumIndiceUnita = 1
        num_y3.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_y3.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_y3.NumIndiceUnita = 1
        num_y4.NumGrandezza = OmniaIS.UMisGrandezza.Lunghezza
        num_y4.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_y4.NumIndiceUnita = 1

        ' Force fields follow the same pattern as the lengths, with unit index 1.
        num_w.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_w.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_w.NumIndiceUnita = 1
        num_h.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_h.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_h.NumIndiceUnita = 1
        num_u.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_u.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_u.NumIndiceUnita = 1
        num_t.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_t.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_t.NumIndiceUnita = 1
        num_n.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_n.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_n.NumIndiceUnita = 1
        ' The friction angle uses unit index 0 and is filled in degrees by AggiornaControlli.
        num_attrito.NumGrandezza = OmniaIS.UMisGrandezza.AngoloPiano
        num_attrito.NumIndiceUnita = 0
        num_attrito.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_coesione.NumGrandezza = OmniaIS.UMisGrandezza.Pressione
        ' Cohesion takes its unit index from the program's unit settings for pressure, not a fixed
        ' index like the other fields.
        num_coesione.NumIndiceUnita = g_dp.UnitaMisura.IndiceTipologia(OmniaIS.UMisConvenzioni.Tipologia.Pressione)
        num_coesione.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento

        num_es.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_es.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_es.NumIndiceUnita = 1
        num_xs.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_xs.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xs.NumIndiceUnita = 1
        num_ed.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_ed.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_ed.NumIndiceUnita = 1
        num_xd.NumGrandezza = OmniaIS.UMisGrandezza.Forza
        num_xd.NumOpzioni.Arrotondamento = OmniaIS.UMis.OpzTestoNumero.MetodoArrotondamento.SenzaArrotondamento
        num_xd.NumIndiceUnita = 1

        ' The last valid slice index is gp_numpal - 2, since the combo holds gp_numpal - 1
        ' entries; with gp_numpal = 6, indices run 0 to 4 and a stored 5 resets to 0. gp_datast
        ' True also forces slice 0.
        If gp_palsce > gp_numpal - 2 Or gp_datast = True Then gp_palsce = 0
        'disegna striscia
        DisegnaStrisciaGeom(gp_palsce)
        'riempe combo
        NomeStrisce.BeginUpdate()
        ' Entries are shown 1-based, so index 0 reads "Striscia 1"; combo index and slice index
        ' stay equal.
        For i = 0 To gp_numpal - 2
            NomeStrisce.Items.Add("Striscia " & CStr(i + 1))
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, but b_eventoff is True, so gp_palsce
        ' is not rewritten here.
        NomeStrisce.SelectedIndex = gp_palsce
        NomeStrisce.EndUpdate()

        'disegno superfici
        m_cad.CadSospendiDisegno = True
        ' For circular surfaces, CalcolaTutti runs before the Disegna calls, using centre
        ' gp_censel and that centre's selected surface gp_supsel(gp_censel); generic surfaces use
        ' gp_supgen_sel.
        If gp_suprot = SuperficiRottura.circolare Then
            'calcoli per disegnare superfici rotazione
            CalcolaTutti(gp_censel, gp_supsel(gp_censel))
            DisegnaArco(m_cad, gp_censel, gp_supsel(gp_censel), gp_col_strisce)
            DisegnaMagliaCentri(m_cad)
            DisegnaCentro(m_cad, gp_censel, gp_col_strisce)
            DisegnaPaletti(m_cad, gp_censel, gp_col_strisce)
        ElseIf gp_suprot = SuperficiRottura.generica Then
            'disegno superfici generiche
            CalcolaTuttiSupGen(gp_supgen_sel)
            DisegnaSupGen(m_cad, gp_supgen_sel, gp_col_strisce, True)
            ' Generic surfaces pass 0 where the circular branch passes the centre index.
            DisegnaPaletti(m_cad, 0, gp_col_strisce)
        End If
        'evidenzia striscia corrente
        EvidenziaStriscia(gp_palsce, m_cad)
        m_cad.CadSospendiDisegno = False

        'aggiorna controlli
        AggiornaControlli(gp_palsce)
        ' Without a calculation result the second tab page is taken off, so only the geometry tab
        ' remains.
        If gp_calces = False Then TabStrisce.Controls.Remove(TabPage2)
        ' AggiornaControlli has already cleared the flag; this line keeps it cleared after the tab
        ' removal.
        b_eventoff = False

    End Sub


    ''' <summary>
    ''' Clears mnc_striscia, sets scale 100 at origin 0,0, draws slice ind at 0,0 and fits the view,
    ''' so each call shows only one slice.
    ''' </summary>
    Private Sub DisegnaStrisciaGeom(ByVal ind As Integer)
        'svuota cad
        mnc_striscia.CadSvuotaLivelliEStili()
        'disegna striscia corrente
        mnc_striscia.CadImpostaScala(100, 0, 0)
        DisegnaTipoStriscia(ind, 0, 0, mnc_striscia)
        mnc_striscia.CadVistaOttimizza(5)
    End Sub

    ''' <summary>
    ''' Same sequence as DisegnaStrisciaGeom, but on mnc_forze and drawing the stresses of slice
    ''' ind.
    ''' </summary>
    Private Sub DisegnaStrisciaTens(ByVal ind As Integer)
        'svuota cad
        mnc_forze.CadSvuotaLivelliEStili()
        'disegna striscia corrente
        mnc_forze.CadImpostaScala(100, 0, 0)
        DisegnaTensioniStriscia(ind, 0, 0, mnc_forze)
        mnc_forze.CadVistaOttimizza(5)
    End Sub


    ''' <summary>
    ''' Stores the chosen index in gp_palsce, so it remains the current slice for the next Load and
    ''' for the tab handler.
    ''' </summary>
    Private Sub NomeStrisce_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeStrisce.SelectedIndexChanged
        ' Skips changes made by the code itself while Load or AggiornaControlli run.
        If b_eventoff = True Then Exit Sub
        gp_palsce = NomeStrisce.SelectedIndex
        AggiornaControlli(NomeStrisce.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Switching tabs refills the newly selected tab; this handler does not check b_eventoff.
    ''' </summary>
    Private Sub TabStrisce_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabStrisce.SelectedIndexChanged
        ' SelectedIndex is -1 when the combo has no selection, and gp_palsce is used then.
        If NomeStrisce.SelectedIndex >= 0 Then
            AggiornaControlli(NomeStrisce.SelectedIndex)
        Else
            AggiornaControlli(gp_palsce)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the canvas highlight and then only the fields of the visible tab: tab 0 shows
    ''' geometry and surface data, tab 1 shows loads and method forces. Slice ind reads arrays at
    ''' ind and ind + 1, so ind must be at most gp_numpal - 2.
    ''' </summary>
    Sub AggiornaControlli(ByVal ind As Integer)

        Dim spos As Boolean
        ' Blocks the combo handler while the fields are rewritten; the flag is cleared only at the
        ' end.
        b_eventoff = True

        'evidenzia striscia corrente
        m_cad.CadSospendiDisegno = True
        ' The highlight call sits between suspending and resuming drawing on the shared canvas.
        EvidenziaStriscia(ind, m_cad)
        m_cad.CadSospendiDisegno = False

        ' Any other tab index leaves all fields unchanged and only redraws the highlight.
        If TabStrisce.SelectedIndex = 0 Then

            DisegnaStrisciaGeom(ind)
            ' Stored coordinates are passed from metro to mm for display; points 1 and 2 are the
            ' gp_ypalet ends at the left edge ind and the right edge ind + 1.
            num_x1.NumValore = ConvertiLunghezza(gp_xpalet(ind), UnitaLunghezza.metro, UnitaLunghezza.mm)
            num_y1.NumValore = ConvertiLunghezza(gp_ypalet(ind), UnitaLunghezza.metro, UnitaLunghezza.mm)
            num_x2.NumValore = ConvertiLunghezza(gp_xpalet(ind + 1), UnitaLunghezza.metro, UnitaLunghezza.mm)
            num_y2.NumValore = ConvertiLunghezza(gp_ypalet(ind + 1), UnitaLunghezza.metro, UnitaLunghezza.mm)
            spos = False
            ' Compares gp_ysupal and gp_ypalet on the right edge; a gap below 1e-6 (or a negative
            ' one) means the two meet there, so the slice has three corners: point 4 is hidden and
            ' point 3 takes the left edge's gp_ysupal.
            If gp_ysupal(ind + 1) - gp_ypalet(ind + 1) < 0.000001 Then
                num_x4.Visible = False
                num_y4.Visible = False
                lb_x4.Visible = False
                lb_y4.Visible = False
                lb_x4.Text = ""
                lb_y4.Text = ""
                spos = True
                ' In this three-corner case x4 and y4 keep whatever they held before, but they are
                ' hidden.
                num_x3.NumValore = ConvertiLunghezza(gp_xpalet(ind), UnitaLunghezza.metro, UnitaLunghezza.mm)
                num_y3.NumValore = ConvertiLunghezza(gp_ysupal(ind), UnitaLunghezza.metro, UnitaLunghezza.mm)
            Else
                lb_x4.Text = "x4"
                lb_y4.Text = "y4"
                lb_x4.Visible = True
                lb_y4.Visible = True
                num_x4.Visible = True
                num_y4.Visible = True
                ' Four-corner candidate: point 3 is the right edge's gp_ysupal, and point 4 is
                ' decided by the left edge check below.
                num_x3.NumValore = ConvertiLunghezza(gp_xpalet(ind + 1), UnitaLunghezza.metro, UnitaLunghezza.mm)
                num_y3.NumValore = ConvertiLunghezza(gp_ysupal(ind + 1), UnitaLunghezza.metro, UnitaLunghezza.mm)
            End If
            ' The left edge is tested only when the right edge is open; if both edges close, the
            ' first branch has already chosen the three-corner layout.
            If spos = False Then
                ' With gp_ysupal(ind) = 4.0 and gp_ypalet(ind) = 4.0, the gap 0 is below 1e-6, so
                ' point 4 is hidden and only points 1, 2 and 3 show.
                If gp_ysupal(ind) - gp_ypalet(ind) < 0.000001 Then
                    num_x4.Visible = False
                    num_y4.Visible = False
                    lb_x4.Text = ""
                    lb_y4.Text = ""
                    lb_x4.Visible = False
                    lb_y4.Visible = False
                Else
                    lb_x4.Text = "x4"
                    lb_y4.Text = "y4"
                    num_x4.Visible = True
                    num_y4.Visible = True
                    lb_x4.Visible = True
                    lb_y4.Visible = True
                    num_x4.NumValore = ConvertiLunghezza(gp_xpalet(ind), UnitaLunghezza.metro, UnitaLunghezza.mm)
                    num_y4.NumValore = ConvertiLunghezza(gp_ysupal(ind), UnitaLunghezza.metro, UnitaLunghezza.mm)
                End If
            End If
            num_larghezza.NumValore = ConvertiLunghezza(gp_largst(ind), UnitaLunghezza.metro, UnitaLunghezza.mm)
            ' The angle is stored in radians; 0.5236 rad shows as about 30 degrees.
            num_inclinazione.NumValore = gp_alfast(ind) * 180 / Math.PI
            num_lunghezza.NumValore = ConvertiLunghezza(gp_lungst(ind), UnitaLunghezza.metro, UnitaLunghezza.mm)

            ' Layout depends on the surface type: controls not needed are moved to 10000,10000,
            ' off the visible area, not hidden with Visible; if gp_suprot matches neither type,
            ' the layout stays as it was.
            If gp_suprot = SuperficiRottura.circolare Then
                lb_centro.Location = New Point(7, 14)
                txt_ncentro.Location = New Point(76, 12)
                ' Centre and surface numbers are shown 1-based, so centre index 0 reads "1".
                txt_ncentro.Text = (gp_censel + 1).ToString
                lb_superficie.Location = New Point(123, 14)
                lb_superficie.Size = New Size(65, 20)
                lb_superficie.Text = "Superf. n°"
                txt_nsuperficie.Location = New Point(194, 12)
                txt_nsuperficie.Text = (gp_supsel(gp_censel) + 1).ToString
                lb_raggio.Location = New Point(31, 40)
                num_raggio.Location = New Point(110, 40)
                ' gp_ragsup is indexed by surface first, then centre.
                num_raggio.NumValore = ConvertiLunghezza(gp_ragsup(gp_supsel(gp_censel), gp_censel), UnitaLunghezza.metro, UnitaLunghezza.mm)
                pb_raggio.Location = New Point(194, 38)
                pb_superficie.Location = New Point(10000, 10000)
            ElseIf gp_suprot = SuperficiRottura.generica Then
                ' Generic surfaces have no centre or radius, so those controls are moved away and
                ' pb_superficie is brought into view.
                lb_centro.Location = New Point(10000, 10000)
                txt_ncentro.Location = New Point(10000, 10000)
                lb_superficie.Location = New Point(31, 30)
                lb_superficie.Size = New Size(120, 20)
                lb_superficie.Text = "Superficie gen. n°"
                txt_nsuperficie.Location = New Point(152, 28)
                txt_nsuperficie.Text = (gp_supgen_sel + 1).ToString
                lb_raggio.Location = New Point(10000, 10000)
                num_raggio.Location = New Point(10000, 10000)
                pb_raggio.Location = New Point(10000, 10000)
                pb_superficie.Location = New Point(194, 28)
            End If

        ElseIf TabStrisce.SelectedIndex = 1 Then

            ' Redraws the stresses for slice ind in mnc_forze before the force fields are filled.
            DisegnaStrisciaTens(ind)

            ' Stored and shown in kilopascals.
            num_coesione.NumValore = ConvertiPressione(gp_coespol(ind), UnitaPressione.kPa, UnitaPressione.kPa)
            ' The friction angle is stored in radians, like the inclination; 0.6109 rad shows as
            ' about 35 degrees.
            num_attrito.NumValore = gp_attrpol(ind) * 180 / Math.PI

            ' W, H and U are derived here from stored loads and the gp_fh and gp_fv factors; N, T
            ' and the interface forces are read as stored for the chosen method.
            Dim gammap, pessa, wt, qxa, qyu, qym, qya As Double
            Dim qyh2o, hr, uz As Double
            ' These quantities are in kilonewtons. Only the slice's own weight and qy_u are multiplied
            ' by the permanent-load factor.
            gammap = GammaCarico(DurataCarico.permanente)
            pessa = gp_pesstr(ind) * gammap
            qyu = gp_qy_u(ind) * gammap
            qyh2o = gp_qy_h2o(ind)
            qym = gp_qy_m(ind)
            qya = gp_qy_c(ind)
            qxa = qya + qym + qyh2o
            ' For example, pessa 100 kN, qxa 20 kN, gp_fh 0.1 and qx_c 5 kN give hr = 120
            ' * 0.1 - 5 = 7 kN.
            hr = (pessa + qxa) * gp_fh - gp_qx_c(ind)
            ' This is the only force scaled by the base length. With qyu 10, gp_fv 0.05 and a
            ' length of 2, uz = 10 * 1.05 * 2 = 21 kN.
            uz = qyu * (1 + gp_fv) * gp_lungst(ind)
            ' With the numbers above and gp_fv 0.05, wt = 120 * 1.05 = 126
            ' kN.
            wt = (pessa + qxa) * (1 + gp_fv)

            num_w.NumValore = ConvertiForza(wt, UnitaForza.kN, UnitaForza.kN)
            num_h.NumValore = ConvertiForza(hr, UnitaForza.kN, UnitaForza.kN)
            num_u.NumValore = ConvertiForza(uz, UnitaForza.kN, UnitaForza.kN)

            ' Each method is tested by its own If, not ElseIf; a gp_metodo value matching none of
            ' them leaves N, T and the interface fields as they were.
            If gp_metodo = MetodiStrisce.fellenius Then
                num_n.NumValore = ConvertiForza(gp_n_fe(ind), UnitaForza.kN, UnitaForza.kN)
                num_t.NumValore = ConvertiForza(gp_t_fe(ind), UnitaForza.kN, UnitaForza.kN)
                ' This method fills only N and T, so all four interface fields are shown as 0.
                num_es.NumValore = 0
                num_ed.NumValore = 0
                num_xs.NumValore = 0
                num_xd.NumValore = 0
            End If
            ' This method fills N, T and the normal interface values at ind and ind + 1; both
            ' shear fields are set to 0.
            If gp_metodo = MetodiStrisce.bishop Then
                num_n.NumValore = ConvertiForza(gp_n_bs(ind), UnitaForza.kN, UnitaForza.kN)
                num_t.NumValore = ConvertiForza(gp_t_bs(ind), UnitaForza.kN, UnitaForza.kN)
                ' The left-face value es is shown as a magnitude, so -3 kN and 3 kN both show
                ' 3 kN.
                If gp_e_bs(ind) < 0 Then
                    num_es.NumValore = ConvertiForza(-gp_e_bs(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_es.NumValore = ConvertiForza(gp_e_bs(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                ' The right-face value ed is always shown as minus its magnitude: -3 kN stays -3
                ' kN and 3 kN becomes -3 kN, the reverse of es.
                If gp_e_bs(ind + 1) < 0 Then
                    num_ed.NumValore = ConvertiForza(gp_e_bs(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_ed.NumValore = ConvertiForza(-gp_e_bs(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
                num_xs.NumValore = 0
                num_xd.NumValore = 0
            End If
            ' Same layout as the previous block, using the gp_ _js arrays; shear interface fields
            ' stay 0.
            If gp_metodo = MetodiStrisce.janbusem Then
                num_n.NumValore = ConvertiForza(gp_n_js(ind), UnitaForza.kN, UnitaForza.kN)
                num_t.NumValore = ConvertiForza(gp_t_js(ind), UnitaForza.kN, UnitaForza.kN)
                If gp_e_js(ind) < 0 Then
                    num_es.NumValore = ConvertiForza(-gp_e_js(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_es.NumValore = ConvertiForza(gp_e_js(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_e_js(ind + 1) < 0 Then
                    num_ed.NumValore = ConvertiForza(gp_e_js(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_ed.NumValore = ConvertiForza(-gp_e_js(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
                num_xs.NumValore = 0
                num_xd.NumValore = 0
            End If
            ' This block and the three after it also fill the shear interface fields from the
            ' gp_x_ arrays, with the same signs as the normal ones: xs as a magnitude, xd as minus
            ' a magnitude.
            If gp_metodo = MetodiStrisce.janbucom Then
                num_n.NumValore = ConvertiForza(gp_n_jc(ind), UnitaForza.kN, UnitaForza.kN)
                num_t.NumValore = ConvertiForza(gp_t_jc(ind), UnitaForza.kN, UnitaForza.kN)
                If gp_e_jc(ind) < 0 Then
                    num_es.NumValore = ConvertiForza(-gp_e_jc(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_es.NumValore = ConvertiForza(gp_e_jc(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_e_jc(ind + 1) < 0 Then
                    num_ed.NumValore = ConvertiForza(gp_e_jc(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_ed.NumValore = ConvertiForza(-gp_e_jc(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_x_jc(ind) < 0 Then
                    num_xs.NumValore = ConvertiForza(-gp_x_jc(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_xs.NumValore = ConvertiForza(gp_x_jc(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_x_jc(ind + 1) < 0 Then
                    num_xd.NumValore = ConvertiForza(gp_x_jc(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_xd.NumValore = ConvertiForza(-gp_x_jc(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
            End If
            ' Same sign rules as the block above, using the gp_ _mp arrays.
            If gp_metodo = MetodiStrisce.morgprice Then
                num_n.NumValore = ConvertiForza(gp_n_mp(ind), UnitaForza.kN, UnitaForza.kN)
                num_t.NumValore = ConvertiForza(gp_t_mp(ind), UnitaForza.kN, UnitaForza.kN)
                If gp_e_mp(ind) < 0 Then
                    num_es.NumValore = ConvertiForza(-gp_e_mp(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_es.NumValore = ConvertiForza(gp_e_mp(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_e_mp(ind + 1) < 0 Then
                    num_ed.NumValore = ConvertiForza(gp_e_mp(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_ed.NumValore = ConvertiForza(-gp_e_mp(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_x_mp(ind) < 0 Then
                    num_xs.NumValore = ConvertiForza(-gp_x_mp(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_xs.NumValore = ConvertiForza(gp_x_mp(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_x_mp(ind + 1) < 0 Then
                    num_xd.NumValore = ConvertiForza(gp_x_mp(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_xd.NumValore = ConvertiForza(-gp_x_mp(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
            End If
            ' Same sign rules, using the gp_ _sp arrays.
            If gp_metodo = MetodiStrisce.spencer Then
                num_n.NumValore = ConvertiForza(gp_n_sp(ind), UnitaForza.kN, UnitaForza.kN)
                num_t.NumValore = ConvertiForza(gp_t_sp(ind), UnitaForza.kN, UnitaForza.kN)
                If gp_e_sp(ind) < 0 Then
                    num_es.NumValore = ConvertiForza(-gp_e_sp(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_es.NumValore = ConvertiForza(gp_e_sp(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_e_sp(ind + 1) < 0 Then
                    num_ed.NumValore = ConvertiForza(gp_e_sp(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_ed.NumValore = ConvertiForza(-gp_e_sp(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_x_sp(ind) < 0 Then
                    num_xs.NumValore = ConvertiForza(-gp_x_sp(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_xs.NumValore = ConvertiForza(gp_x_sp(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_x_sp(ind + 1) < 0 Then
                    num_xd.NumValore = ConvertiForza(gp_x_sp(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_xd.NumValore = ConvertiForza(-gp_x_sp(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
            End If
            ' Same sign rules, using the gp_ _sa arrays.
            If gp_metodo = MetodiStrisce.sarma Then
                num_n.NumValore = ConvertiForza(gp_n_sa(ind), UnitaForza.kN, UnitaForza.kN)
                num_t.NumValore = ConvertiForza(gp_t_sa(ind), UnitaForza.kN, UnitaForza.kN)
                If gp_e_sa(ind) < 0 Then
                    num_es.NumValore = ConvertiForza(-gp_e_sa(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_es.NumValore = ConvertiForza(gp_e_sa(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_e_sa(ind + 1) < 0 Then
                    num_ed.NumValore = ConvertiForza(gp_e_sa(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_ed.NumValore = ConvertiForza(-gp_e_sa(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_x_sa(ind) < 0 Then
                    num_xs.NumValore = ConvertiForza(-gp_x_sa(ind), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_xs.NumValore = ConvertiForza(gp_x_sa(ind), UnitaForza.kN, UnitaForza.kN)
                End If
                If gp_x_sa(ind + 1) < 0 Then
                    num_xd.NumValore = ConvertiForza(gp_x_sa(ind + 1), UnitaForza.kN, UnitaForza.kN)
                Else
                    num_xd.NumValore = ConvertiForza(-gp_x_sa(ind + 1), UnitaForza.kN, UnitaForza.kN)
                End If
            End If
        End If

        ' Cleared only after every field is written, so user combo changes are handled again from
        ' here on.
        b_eventoff = False

    End Sub

    ''' <summary>
    ''' Closing goes through FormClosing, which handles the last highlight call.
    ''' </summary>
    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Esci.Click
        Me.Close()
    End Sub

    Private Sub CarattStrisce_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Set before calling EvidenziaStriscia, the reverse of Load, so the highlight call made on
        ' exit runs with gp_evidoff True.
        gp_evidoff = True
        EvidenziaStriscia(NomeStrisce.SelectedIndex, m_cad)
        ' Always lets the close go ahead.
        e.Cancel = False
    End Sub

End Class
