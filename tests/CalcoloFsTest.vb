''' <summary>
''' J27 and J31: the analysis settings in demo mode, Calcolo > Elabora and the factors of safety of
''' each method, checked against a hand computation of the same slices on a homogeneous slope.
''' </summary>
Public Class CalcoloFsTest

    ' Homogeneous slope 10 m high at 1:2, one soil: gamma 20 kN/m3, c' 10 kPa, phi' 25 degrees.
    Private Const GAMMA As Double = 20.0
    Private Const COES As Double = 10.0
    Private Const FI As Double = 25.0
    ' One circle: centre (24; 20), radius 22 m.
    Private Const XC As Double = 24.0
    Private Const YC As Double = 20.0
    Private Const RAG As Double = 22.0

    Private Shared Function Terreno(ByVal x As Double) As Double
        If x <= 10 Then Return 10
        If x <= 30 Then Return 10 - (x - 10) / 2
        Return 0
    End Function

    ''' <summary>
    ''' Replaces the demo layers with one layer (the program's own AggiungiStrato), no water table,
    ''' D.M. 88 (no partial factors); then Generali calcolo with one circle.
    ''' </summary>
    Private Shared Function PendioConUnCerchio(Optional ByVal sisma As Boolean = False) As Principale
        Dim fm As Principale = Programma.Avvia()
        gp_numstra = 0
        AggiungiStrato(0)
        Dim pt = New Double(,) {{0, -5}, {0, 10}, {10, 10}, {30, 0}, {45, 0}, {45, -5}}
        gp_punstr(0) = 6
        For i = 0 To 5
            gp_xistra(i, 0) = pt(i, 0)
            gp_yistra(i, 0) = pt(i, 1)
        Next
        ChiudiPolilineaStrato(0)
        gp_terstr(0) = 0
        gp_legter(0) = LeggeCostitutivaTerre.mohrcoul
        gp_pessec(0) = GAMMA
        gp_pessat(0) = GAMMA
        gp_coesio(0) = COES
        gp_angatt(0) = FI
        gp_npfalda = 0
        gp_norma = Norma.dm88
        SuperficiTest.GeneraCircolari(fm, SuperficiCircolari.generica, Sub(s)
                                                                          SuperficiTest.Maglia(s, "2400", "2000", "100", 1, 1)
                                                                          SuperficiTest.Raggio(s, "2200")
                                                                      End Sub,
                                      Sub(ag)
                                          ag.cb_falda.Checked = False
                                          ag.cb_sisma.Checked = sisma
                                      End Sub)
        Assert.Equal(1, gp_nsuptot)
        Return fm
    End Function

    ''' <summary>Slice i of the program's division, rebuilt from the circle and the ground line.</summary>
    Private Shared Sub Striscia(ByVal i As Integer, ByRef w As Double, ByRef alfa As Double, ByRef l As Double, ByRef b As Double, ByRef ybar As Double)
        Dim xa As Double = gp_xpalet(i)
        Dim xb As Double = gp_xpalet(i + 1)
        Dim ya As Double = YC - Math.Sqrt(RAG * RAG - (xa - XC) ^ 2)
        Dim yb As Double = YC - Math.Sqrt(RAG * RAG - (xb - XC) ^ 2)
        ' quadrilateral base a-b, top b-a (the ground bends only at slice boundaries)
        Dim px = New Double() {xa, xb, xb, xa}
        Dim py = New Double() {ya, yb, Terreno(xb), Terreno(xa)}
        Dim a2, sy As Double
        For k = 0 To 3
            Dim cr As Double = px(k) * py((k + 1) Mod 4) - px((k + 1) Mod 4) * py(k)
            a2 += cr
            sy += (py(k) + py((k + 1) Mod 4)) * cr
        Next
        w = GAMMA * a2 / 2
        ybar = sy / (3 * a2)
        b = xb - xa
        alfa = Math.Atan((ya - yb) / b)
        l = Math.Sqrt(b * b + (yb - ya) ^ 2)
    End Sub

    ''' <summary>Fellenius by hand on the same slices, with kh the horizontal seismic coefficient.</summary>
    Private Shared Function Fellenius(Optional ByVal kh As Double = 0) As Double
        Dim w, alfa, l, b, ybar, num, den As Double
        For i = 0 To gp_numpal - 2
            Striscia(i, w, alfa, l, b, ybar)
            num += COES * l + (w * Math.Cos(alfa) - kh * w * Math.Sin(alfa)) * Math.Tan(FI * Math.PI / 180)
            den += w * Math.Sin(alfa) + kh * w * (YC - ybar) / RAG
        Next
        Return num / den
    End Function

    ''' <summary>Bishop simplified (janbu = False) or Janbu simplified without f0 (janbu = True), by hand.</summary>
    Private Shared Function BishopJanbu(ByVal janbu As Boolean) As Double
        Dim w, alfa, l, b, ybar As Double
        Dim tf As Double = Math.Tan(FI * Math.PI / 180)
        Dim f As Double = 1.0
        For iter = 1 To 200
            Dim num, den As Double
            num = 0 : den = 0
            For i = 0 To gp_numpal - 2
                Striscia(i, w, alfa, l, b, ybar)
                Dim m As Double = Math.Cos(alfa) + Math.Sin(alfa) * tf / f
                If janbu Then
                    num += (COES * b + w * tf) / (Math.Cos(alfa) * m)
                    den += w * Math.Tan(alfa)
                Else
                    num += (COES * b + w * tf) / m
                    den += w * Math.Sin(alfa)
                End If
            Next
            f = num / den
        Next
        Return f
    End Function

    <Fact>
    Public Sub J27_InDemoSoloFelleniusSiPuoScegliere()
        Dim fm As Principale = Programma.Avvia()
        gp_superf = False   ' as when the program starts: no slip surface set yet
        Dim abilitati As New List(Of String)
        Programma.Esegui(Sub() Programma.Clic(fm, "GeneraliCalcoloToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is AnalisiGenerali Then
                    Dim ag As AnalisiGenerali = CType(f, AnalisiGenerali)
                    ag.BeginInvoke(New Action(Sub()
                                                  For Each cb In {ag.cb_fellenius, ag.cb_bishop, ag.cb_janbusem, ag.cb_janbucomp, ag.cb_bell, ag.cb_morgpric, ag.cb_spencer, ag.cb_sarma, ag.cb_maksum}
                                                      If cb.Enabled Or cb.Checked Then abilitati.Add(cb.Name & If(cb.Checked, "+", ""))
                                                  Next
                                                  Programma.Clic(ag, "Conferma_Click")
                                                  ag.cb_fellenius.Checked = False
                                                  Programma.Clic(ag, "Conferma_Click")
                                                  Programma.Clic(ag, "Annulla_Click")
                                              End Sub))
                End If
                Return DialogResult.None
            End Function)
        Assert.Equal({"cb_fellenius+"}, abilitati)
        Assert.Equal({"Occorre impostare la superficie di scivolamento!", "Non sono stati scelti i metodi di calcolo!"}, Programma.Messaggi)
        Assert.False(gp_bishop Or gp_janbus Or gp_janbuc Or gp_morpri Or gp_spence Or gp_sarma)
        Assert.Equal(0, gp_nsuptot)
    End Sub

    <Fact>
    Public Sub J31_FelleniusDiUnCerchioComeACalcoloManuale()
        Dim fm As Principale = PendioConUnCerchio()
        ' the circle cuts the crest at 24 - sqrt(22^2 - 10^2) and the toe at 24 + sqrt(22^2 - 20^2)
        Assert.Equal(24 - Math.Sqrt(384), gp_xpmin(0, 0), 6)
        Assert.Equal(24 + Math.Sqrt(84), gp_xpmax(0, 0), 6)
        Dim log As List(Of String) = SuperficiTest.Elabora(fm)
        Assert.Contains(log, Function(r) r.Contains("CALCOLO TERMINATO"))
        Assert.Equal({"FELLENIUS"}, fm.cb_metodi.Items.Cast(Of String)())
        Assert.True(gp_calces)
        Assert.True(gp_numpal - 1 >= gp_numstri)
        Assert.Equal(gp_xpmin(0, 0), gp_xpalet(0), 6)
        Assert.Equal(gp_xpmax(0, 0), gp_xpalet(gp_numpal - 1), 6)
        Dim fs As Double = Fellenius()
        Assert.Equal(fs, gp_fsfellen(0, 0), 6)
        Assert.Equal(fs, gp_fsfell_min, 6)
    End Sub

    <Fact>
    Public Sub J31_AltriMetodiDietroIlControlloDemoEConfrontoConLeLoroEquazioni()
        Dim fm As Principale = PendioConUnCerchio()
        ' behind the demo check: the other methods as a licensed user would choose them
        gp_bishop = True
        gp_janbus = True
        gp_janbuc = True
        gp_morpri = True
        gp_spence = True
        gp_sarma = True
        Dim log As List(Of String) = SuperficiTest.Elabora(fm)
        Assert.Equal({"FELLENIUS", "BISHOP", "JANBU SEMPLIFICATO", "JANBU COMPLETO", "GLE/Morgestern-Price", "SPENCER", "SARMA"}, fm.cb_metodi.Items.Cast(Of String)())
        Assert.Equal(7, log.Where(Function(r) r = "Numero di superfici eliminate: 0").Count())
        Dim bishop As Double = BishopJanbu(False)
        ' Bishop (moment about the centre, chord bases) and Janbu simplified (no f0) agree with
        ' their equations on the same slices; Bishop lies above Fellenius on this dry slope.
        Assert.InRange(gp_fsbishop(0, 0) / bishop, 0.999, 1.001)
        Assert.InRange(gp_fsjanbus(0, 0) / BishopJanbu(True), 0.999, 1.001)
        Assert.InRange(gp_fsbishop(0, 0) / gp_fsfellen(0, 0), 1.0, 1.15)
        ' the methods that satisfy all equilibrium equations stay within 2 % of Bishop on a circle
        For Each fs In {gp_fsjanbuc(0, 0), gp_fsmorpri(0, 0), gp_fsspence(0, 0)}
            Assert.InRange(fs / bishop, 0.98, 1.02)
        Next
        Assert.InRange(gp_fssarma(0, 0), 1.0, 2.0)
        ' the combo switches the shown method
        fm.cb_metodi.SelectedIndex = 1
        Assert.Equal(MetodiStrisce.bishop, gp_metodo)
        fm.cb_metodi.SelectedIndex = 5
        Assert.Equal(MetodiStrisce.spencer, gp_metodo)
    End Sub

    ''' <summary>
    ''' Wet and dry areas of one slice (x 20 to 22) of a layer with its base at -2/-1.8 and its top at 0/1,
    ''' and the water polygon yfalda in that slice.
    ''' </summary>
    Private Shared Function Aree(ByVal yfalda() As Double) As String
        Dim xs() As Double = {20, 22, 22, 20}
        Dim bagnata, asciutta As Double
        gp_npolig(0) = 0
        ComponiPoligonoStrato(0, 0, 4, xs, {-2, -1.8, 1, 0}, 4, xs, yfalda, 0, New Double(3) {}, New Double(3) {}, -1)
        For ip As Integer = 0 To gp_npolig(0) - 1
            Dim a As Double = 0
            For k As Integer = 0 To gp_nverpol(0, ip) - 1
                a += gp_xverpol(0, ip, k) * gp_yverpol(0, ip, k + 1) - gp_xverpol(0, ip, k + 1) * gp_yverpol(0, ip, k)
            Next
            If gp_bagnatpol(0, ip) Then bagnata += Math.Abs(a / 2) Else asciutta += Math.Abs(a / 2)
        Next
        Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0:0.##}/{1:0.##}", bagnata, asciutta)
    End Function

    <Fact>
    Public Sub J31_FaldaNelloStratoDivideLaParteBagnataDallAsciutta()
        Programma.Avvia()
        ' Water up to the layer's top on both sides, its lower line inside the layer.
        Assert.Equal("2.8/2", Aree({-1, -0.8, 1, 0}))
        ' Water up to the top on the left only, where it comes out on the slope.
        Assert.Equal("4.1/0.7", Aree({-2, -1.8, 0.3, 0}))
    End Sub

    <Fact>
    Public Sub J31_SismaEFaldaAbbassanoIlFattore()
        Dim fm As Principale = PendioConUnCerchio(sisma:=True)
        SuperficiTest.Elabora(fm)
        ' D.M. 88, S = 6: kh = 0.04, no vertical action
        Assert.Equal(Fellenius(0.04), gp_fsfellen(0, 0), 6)
        Dim secco As Double = Fellenius()
        Assert.True(gp_fsfellen(0, 0) < secco)

        gp_attsis = False
        gp_attfal = True
        Dim pf = New Double(,) {{0, 6}, {10, 6}, {30, -1}, {45, -1}, {45, -5}, {0, -5}}
        gp_npfalda = 6
        For i = 0 To 5
            gp_xfalda(i) = pf(i, 0)
            gp_yfalda(i) = pf(i, 1)
        Next
        ChiudiPolilineaFalda()
        SuperficiTest.Elabora(fm)
        Assert.InRange(gp_fsfellen(0, 0), 0.5 * secco, 0.95 * secco)
    End Sub

End Class
