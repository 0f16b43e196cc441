Imports System.Reflection

''' <summary>
''' J27-J30: Calcolo > Generali calcolo, Imposta superficie (circular from a grid of centres in its
''' modes, tangent to or above a segment, generic by coordinates), run through the program's forms.
''' </summary>
Public Class SuperficiTest

    ''' <summary>Types a value into a number box and leaves it, as the user does.</summary>
    Friend Shared Sub Scrivi(ByVal c As CtrNumero, ByVal testo As String)
        ' Text is set first, then the control's private Conferma runs as it would on leaving the
        ' box. J28 shows that Conferma is what sets or clears the error mark.
        c.Text = testo
        ' Conferma is non-public, so it is reached by reflection with no arguments; if it is
        ' renamed, GetMethod returns Nothing and the call throws.
        GetType(CtrNumero).GetMethod("Conferma", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, Nothing)
    End Sub

    ''' <summary>Moves the mouse to, then clicks, the real point (x, y) of the drawing.</summary>
    Private Shared Sub Clicca(ByVal fm As Principale, ByVal x As Double, ByVal y As Double)
        ' Converts the drawing point into the pixel position on the drawing control.
        Dim p As Point = fm.m_minicad.CadPuntoFormDaReale(x, y)
        Dim me_ As New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
        ' The move is raised before the click, so the pointer position is known when the click is
        ' handled. Only the left button is used here.
        For Each evento As String In {"OnMouseMove", "OnMouseClick"}
            GetType(Control).GetMethod(evento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm.m_minicad, New Object() {me_})
        Next
    End Sub

    ''' <summary>Types a value into a cell of a grid, as the user does.</summary>
    Private Shared Sub Cella(ByVal g As CtrGriStringhe, ByVal r As Integer, ByVal c As Integer, ByVal testo As String)
        ' ApplicaModifica is private and takes row, column and text, passed boxed in this order.
        GetType(CtrGriStringhe).GetMethod("ApplicaModifica", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, New Object() {r, c, testo})
    End Sub

    ''' <summary>
    ''' Calcolo > Generali calcolo: circular surfaces of type tipo; prima fills AnalisiGenerali, riempi
    ''' fills Imposta superficie; both are confirmed. Message boxes are answered OK.
    ''' </summary>
    Friend Shared Sub GeneraCircolari(ByVal fm As Principale, ByVal tipo As SuperficiCircolari, ByVal riempi As Action(Of SuperficieCircNuova),
                                      Optional ByVal prima As Action(Of AnalisiGenerali) = Nothing)
        ' Message boxes are answered OK; Generali calcolo and then Imposta superficie are each
        ' driven when they appear.
        Programma.Esegui(Sub() Programma.Clic(fm, "GeneraliCalcoloToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is AnalisiGenerali Then
                    ' Everything below is queued, so it runs once the settings form is up and its
                    ' own dialog loop is running.
                    Dim ag As AnalisiGenerali = CType(f, AnalisiGenerali)
                    ag.BeginInvoke(New Action(Sub()
                                                  ag.rb_circolare.Checked = True
                                                  ' The enum value is used as the list index, so the
                                                  ' order of SuperficiCircolari must match the order
                                                  ' of the items in the list.
                                                  ag.cb_SupCirc.SelectedIndex = tipo
                                                  ' prima runs before Imposta superficie opens, so
                                                  ' that changes to the minima are in place when the
                                                  ' surfaces are generated.
                                                  If prima IsNot Nothing Then prima(ag)
                                                  ' Opens SuperficieCircNuova modally; it comes back
                                                  ' here as f, and is filled and confirmed before the
                                                  ' next line runs.
                                                  Programma.Clic(ag, "ImpSuperficie_Click")
                                                  ' Confirming the settings generates the surfaces and
                                                  ' produces the summary message checked by the tests.
                                                  Programma.Clic(ag, "Conferma_Click")
                                              End Sub))
                ElseIf TypeOf f Is SuperficieCircNuova Then
                    Dim sc As SuperficieCircNuova = CType(f, SuperficieCircNuova)
                    ' Filled and confirmed directly, without queuing, unlike the settings form.
                    riempi(sc)
                    Programma.Clic(sc, "Conferma_Click")
                End If
                ' None for both forms; the clicks above close them.
                Return DialogResult.None
            End Function)
    End Sub

    ''' <summary>Grid of centres: origin, steps (cm) and intervals.</summary>
    Friend Shared Sub Maglia(ByVal s As SuperficieCircNuova, ByVal x0 As String, ByVal y0 As String, ByVal passo As String, ByVal nx As Integer, ByVal ny As Integer)
        ' Origin and step are in cm; one step is used for both x and y.
        Scrivi(s.num_xorigine, x0)
        Scrivi(s.num_yorigine, y0)
        Scrivi(s.num_xpasso, passo)
        Scrivi(s.num_ypasso, passo)
        ' The counts go into plain text boxes, so there is no Conferma to run. With nx = 4 and ny
        ' = 3 there are 12 centres.
        s.txt_xpunti.Text = nx.ToString()
        s.txt_ypunti.Text = ny.ToString()
    End Sub

    ''' <summary>Radius (cm), constant or variable with increment (cm) and number of increments.</summary>
    Friend Shared Sub Raggio(ByVal s As SuperficieCircNuova, ByVal r As String, Optional ByVal incr As String = Nothing, Optional ByVal nincr As Integer = 0)
        ' Raggio(s, "2000", "100", 3) gives the base radius and three increments: 20, 21, 22 and
        ' 23 m.
        Scrivi(s.num_raggio, r)
        If incr Is Nothing Then
            ' A constant radius ignores the increment boxes.
            s.rb_costante.Checked = True
        Else
            s.rb_variabile.Checked = True
            Scrivi(s.num_raggioincr, incr)
            s.txt_numincr.Text = nincr.ToString()
        End If
    End Sub

    ''' <summary>Ground level of the demo slope (0,15)-(20,15)-(40,5)-(50,5).</summary>
    Private Shared Function Terreno(ByVal x As Double) As Double
        ' Flat at 15 m up to the crest at x = 20.
        If x <= 20 Then Return 15
        ' The slope falls 1 m for each 2 m; at x = 30 the ground is 15 - 10 / 2 = 10, and at x =
        ' 40 it reaches 5.
        If x <= 40 Then Return 15 - (x - 20) / 2
        ' Flat at 5 m beyond the toe.
        Return 5
    End Function

    Private Shared Function Dist(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        ' Plain Euclidean distance in the plane.
        Return Math.Sqrt((x1 - x2) ^ 2 + (y1 - y2) ^ 2)
    End Function

    ''' <summary>Every stored surface: its ends lie on the ground and on its circle.</summary>
    Private Shared Sub ControllaSuperfici()
        ' Loops over every centre and every surface of that centre, so a run with no surfaces
        ' checks nothing.
        For ic = 0 To gp_ncentri - 1
            For isup = 0 To gp_numsup(ic) - 1
                Dim r As Double = gp_ragsup(isup, ic)
                ' The 6 is xUnit's precision in decimal places, not a tolerance in metres.
                Assert.Equal(r, Dist(gp_xpmin(isup, ic), gp_ypmin(isup, ic), gp_xcentro(ic), gp_ycentro(ic)), 6)
                Assert.Equal(r, Dist(gp_xpmax(isup, ic), gp_ypmax(isup, ic), gp_xcentro(ic), gp_ycentro(ic)), 6)
                ' The ends are compared with the ground profile as Terreno states it, so the check
                ' holds only for the demo slope.
                Assert.Equal(Terreno(gp_xpmin(isup, ic)), gp_ypmin(isup, ic), 6)
                Assert.Equal(Terreno(gp_xpmax(isup, ic)), gp_ypmax(isup, ic), 6)
                ' The middle point lies below the centre, so the surface is the lower arc of its
                ' circle.
                Assert.True(gp_ypmed(isup, ic) < gp_ycentro(ic))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds up the surfaces of every centre; the tests compare the sum with gp_nsuptot.
    ''' </summary>
    Private Shared Function Somma() As Integer
        Dim n As Integer = 0
        For ic = 0 To gp_ncentri - 1
            n += gp_numsup(ic)
        Next
        Return n
    End Function

    <Fact>
    Public Sub J28_MagliaGenericaCreaUnCentroPerNodoEUnCerchioPerRaggio()
        Dim fm As Principale = Programma.Avvia()
        ' Captured inside the form's action so they can be checked after the dialogs have closed.
        Dim rifiuto As String = Nothing, dopo As String = Nothing
        GeneraCircolari(fm, SuperficiCircolari.generica, Sub(s)
                                                            ' a refused step, then the valid grid: the form's mark goes
                                                            Scrivi(s.num_xpasso, "0")
                                                            rifiuto = s.Err.GetError(s.num_xpasso)
                                                            Maglia(s, "2500", "2400", "300", 4, 3)
                                                            ' A valid step written by Maglia clears the mark, so
                                                            ' the error text becomes empty.
                                                            dopo = s.Err.GetError(s.num_xpasso)
                                                            Raggio(s, "2000", "100", 3)
                                                        End Sub)
        Assert.Equal("Il passo deve essere maggiore di zero", rifiuto)
        Assert.Equal("", dopo)
        ' A 4 × 3 grid gives 12 centres.
        Assert.Equal(12, gp_ncentri)
        ' With x varying fastest, index 6 is column 2 of row 1: x = 25 + 2 × 3 = 31 m and y = 24 +
        ' 1 × 3 = 27 m.
        Assert.Equal(31.0, gp_xcentro(6), 6)    ' node (2, 1)
        Assert.Equal(27.0, gp_ycentro(6), 6)
        ' centre (25; 24): every radius 20..23 m cuts the slope between crest and toe
        Assert.Equal(4, gp_numsup(0))
        For k = 0 To 3
            Assert.Equal(20.0 + k, gp_ragsup(k, 0), 6)
        Next
        ControllaSuperfici()
        ' The total kept by the program matches the per-centre counts.
        Assert.Equal(Somma(), gp_nsuptot)
        Assert.Single(Programma.Messaggi)
        ' The summary message gives the number of surfaces, then the number of centres.
        Assert.StartsWith("Sono state generate " & gp_nsuptot & " superfici di scivolamento." & vbCrLf & "Il numero di centri è pari a 12.", Programma.Messaggi(0))

        ' Imposta superficie closed by its close box after a new origin: the grid stays as it was.
        Programma.Esegui(Sub() Programma.Clic(fm, "GeneraliCalcoloToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is AnalisiGenerali Then
                    ' Settings are left as they were; Imposta superficie is opened, then the
                    ' settings are confirmed after it closes.
                    f.BeginInvoke(New Action(Sub()
                                                 Programma.Clic(f, "ImpSuperficie_Click")
                                                 Programma.Clic(f, "Conferma_Click")
                                             End Sub))
                    Return DialogResult.None
                End If
                ' The new origin is written and committed, but Cancel closes the form as its close
                ' box would.
                Scrivi(CType(f, SuperficieCircNuova).num_xorigine, "1000")
                Return DialogResult.Cancel
            End Function)
        ' The centres still come from origin (25,24), so the cancelled edit did not reach the
        ' grid.
        Assert.Equal(12, gp_ncentri)
        Assert.Equal(31.0, gp_xcentro(6), 6)
    End Sub

    ''' <summary>Largest vertical distance between the arc of surface isup of centre ic and the ground above it, sampled.</summary>
    Private Shared Function Profondita(ByVal ic As Integer, ByVal isup As Integer) As Double
        ' Keeps the largest depth found; 0 if every sample is above the ground.
        Dim p As Double = 0
        For k = 0 To 2000
            ' 2001 samples evenly spaced from the left end to the right end of the surface.
            Dim x As Double = gp_xpmin(isup, ic) + (gp_xpmax(isup, ic) - gp_xpmin(isup, ic)) * k / 2000
            ' Depth is ground minus the lower arc, y = yc - √(r² - (x - xc)²). Max(0, …) keeps the
            ' root real where rounding at the ends makes it slightly negative. For centre (25,24),
            ' r = 20 and x = 25 the arc is at 4 and the ground at 12.5, so the depth is 8.5.
            p = Math.Max(p, Terreno(x) - gp_ycentro(ic) + Math.Sqrt(Math.Max(0, gp_ragsup(isup, ic) ^ 2 - (x - gp_xcentro(ic)) ^ 2)))
        Next
        Return p
    End Function

    <Fact>
    Public Sub J28_AreaMinimaEProfonditaMinimaScartanoLeSuperficiMinori()
        ' Generica grid of 8 x 8 centres, radii 18 to 23 m, with the default minima; then 100 m² alone, 5 m alone
        Dim fm As Principale = Programma.Avvia()
        GeneraCircolari(fm, SuperficiCircolari.generica, Sub(s)
                                                            ' 8 × 8 centres from (20,20) m, 2 m apart.
                                                            Maglia(s, "2000", "2000", "200", 8, 8)
                                                            ' Six radii, 18 to 23 m.
                                                            Raggio(s, "1800", "100", 5)
                                                        End Sub)
        Dim grandi As Integer = 0, profonde As Integer = 0
        For ic = 0 To gp_ncentri - 1
            For isup = 0 To gp_numsup(ic) - 1
                ' gp_areasup is in m², so 100 is the threshold set below as 1,000,000 cm².
                If gp_areasup(isup, ic) >= 100 Then grandi += 1
                ' 4.999 rather than 5 allows for the sampling of Profondita.
                If Profondita(ic, isup) >= 4.999 Then profonde += 1    ' some are 5 m deep exactly, at the crest
            Next
        Next
        ' Some surfaces pass and some fail each limit, so each filter below has something to
        ' remove.
        Assert.InRange(grandi, 1, gp_nsuptot - 1)
        Assert.InRange(profonde, 1, gp_nsuptot - 1)
        ' Area minima 1,000,000 cm², then Profondità minima 500 cm
        GeneraCircolari(fm, SuperficiCircolari.generica, Sub(s) Return, Sub(ag)
                                                                            ag.cb_supminh.Checked = False
                                                                            Scrivi(ag.num_supminav, "1000000")
                                                                        End Sub)
        ' Exactly the surfaces of at least 100 m² are kept.
        Assert.Equal(grandi, gp_nsuptot)
        GeneraCircolari(fm, SuperficiCircolari.generica, Sub(s) Return, Sub(ag)
                                                                            ag.cb_supmina.Checked = False
                                                                            ' Depth minima is turned on at 500 cm, that is 5 m,
                                                                            ' and area minima turned off.
                                                                            ag.cb_supminh.Checked = True
                                                                            Scrivi(ag.num_supminhv, "500")
                                                                        End Sub)
        ' Exactly the surfaces at least 5 m deep are kept.
        Assert.Equal(profonde, gp_nsuptot)
    End Sub

    <Fact>
    Public Sub J28_LimitataTieneSoloLeSuperficiFraLeAscisseLimite()
        Dim fm As Principale = Programma.Avvia()
        GeneraCircolari(fm, SuperficiCircolari.limitata, Sub(s)
                                                            Maglia(s, "2500", "2400", "300", 4, 3)
                                                            Raggio(s, "2000", "100", 4)
                                                            ' Limits in cm: 8 m and 42 m.
                                                            Scrivi(s.num_xp1, "800")
                                                            Scrivi(s.num_xp2, "4200")
                                                        End Sub)
        Assert.True(gp_nsuptot > 0)
        For ic = 0 To gp_ncentri - 1
            For isup = 0 To gp_numsup(ic) - 1
                ' Both ends lie strictly inside the limits.
                Assert.True(gp_xpmin(isup, ic) > 8.0 And gp_xpmax(isup, ic) < 42.0)
            Next
        Next
        ControllaSuperfici()
        ' the same grid without limits gives more surfaces
        Dim limitata As Integer = gp_nsuptot
        ' Same grid and radii, type generica, and no other change.
        GeneraCircolari(fm, SuperficiCircolari.generica, Sub(s) Return)
        Assert.True(gp_nsuptot > limitata)
    End Sub

    <Fact>
    Public Sub J28_PerUnPuntoEPerDuePuntiICerchiPassanoPerIPunti()
        Dim fm As Principale = Programma.Avvia()
        GeneraCircolari(fm, SuperficiCircolari.perunpunto, Sub(s)
                                                              Maglia(s, "2500", "2400", "300", 4, 3)
                                                              ' The point the circles pass through, (40,3) m.
                                                              Scrivi(s.num_xp1, "4000")
                                                              Scrivi(s.num_yp1, "300")
                                                          End Sub)
        ' The number of centres is that of the grid, whether or not each one gives a surface.
        Assert.Equal(12, gp_ncentri)
        Assert.True(gp_nsuptot > 0)
        For ic = 0 To gp_ncentri - 1
            ' At most one circle per centre, since its radius is fixed by the point.
            Assert.InRange(gp_numsup(ic), 0, 1)
            ' The radius equals the distance from the centre to (40,3).
            If gp_numsup(ic) = 1 Then Assert.Equal(Dist(40, 3, gp_xcentro(ic), gp_ycentro(ic)), gp_ragsup(0, ic), 6)
        Next
        ControllaSuperfici()

        GeneraCircolari(fm, SuperficiCircolari.perduepunti, Sub(s)
                                                               ' Radii 22, 24, 26 and 28 m.
                                                               Raggio(s, "2200", "200", 3)
                                                               Scrivi(s.num_xp1, "1000")
                                                               Scrivi(s.num_yp1, "1500")
                                                               ' P2 is first given x = 40 m.
                                                               Scrivi(s.num_xp2, "4000")
                                                               ' left of P1 (1000 cm): refused
                                                               Scrivi(s.num_xp2, "500")
                                                               ' x = 5 m is left of P1 and was refused, so P2 stays
                                                               ' (40,3).
                                                               Scrivi(s.num_yp2, "300")
                                                           End Sub)
        ' No grid is used: one centre per radius, each circle passing through both points.
        Assert.Equal(4, gp_ncentri)
        Assert.Equal(4, gp_nsuptot)
        For ic = 0 To 3
            ' Centre ic carries radius 22 + 2 × ic.
            Assert.Equal(22.0 + 2 * ic, gp_ragsup(0, ic), 6)
            Assert.Equal(gp_ragsup(0, ic), Dist(10, 15, gp_xcentro(ic), gp_ycentro(ic)), 6)
            Assert.Equal(gp_ragsup(0, ic), Dist(40, 3, gp_xcentro(ic), gp_ycentro(ic)), 6)
        Next
        Assert.Contains("Il numero di centri è pari a 4.", Programma.Messaggi(0))
    End Sub

    ''' <summary>Segment of two points (cm) in the grid of Imposta superficie.</summary>
    Private Shared Sub Segmento(ByVal s As SuperficieCircNuova, ByVal x1 As String, ByVal y1 As String, ByVal x2 As String, ByVal y2 As String)
        ' every row selected: Cancella deletes as many as leave the segment two points
        If gp_segnum > 2 Then
            ' Selects every row of the inner grid, so Cancella acts on the whole table.
            For Each r As DataGridViewRow In s.gri_segmento.Controls.OfType(Of DataGridView)().First().Rows
                r.Selected = True
            Next
            ' J29 shows Cancella leaves exactly two rows in this case.
            Programma.Clic(s, "Cancella_Click")
        End If
        ' Rows 0 and 1 are the two ends of the segment, in cm.
        Cella(s.gri_segmento, 0, 0, x1)
        Cella(s.gri_segmento, 0, 1, y1)
        Cella(s.gri_segmento, 1, 0, x2)
        Cella(s.gri_segmento, 1, 1, y2)
    End Sub

    ''' <summary>Signed distance of the arc of surface isup of centre ic from the line a-b (positive above), sampled along the arc.</summary>
    Private Shared Function DistanzaMinimaDaRetta(ByVal ic As Integer, ByVal isup As Integer, ByVal xa As Double, ByVal ya As Double, ByVal xb As Double, ByVal yb As Double) As Double
        ' Angle of the left end of the surface, as seen from the centre.
        Dim a0 As Double = Math.Atan2(gp_ypmin(isup, ic) - gp_ycentro(ic), gp_xpmin(isup, ic) - gp_xcentro(ic))
        Dim a1 As Double = Math.Atan2(gp_ypmax(isup, ic) - gp_ycentro(ic), gp_xpmax(isup, ic) - gp_xcentro(ic))
        ' The sweep runs counter-clockwise from the left end to the right end. If the left end is
        ' at 3.0 rad and the right end at -0.6, a1 becomes 5.68, and the sweep passes 3π/2, the
        ' bottom of the circle.
        If a1 < a0 Then a1 += 2 * Math.PI
        Dim dmin As Double = Double.PositiveInfinity
        ' 2001 points along the arc, ends included.
        For k = 0 To 2000
            Dim a As Double = a0 + (a1 - a0) * k / 2000
            Dim x As Double = gp_xcentro(ic) + gp_ragsup(isup, ic) * Math.Cos(a)
            Dim y As Double = gp_ycentro(ic) + gp_ragsup(isup, ic) * Math.Sin(a)
            ' The cross product of (b - a) and (p - a), divided by |b - a|, is positive on the
            ' left of a→b, which is above the line when xb > xa. The smallest value over the
            ' samples is kept.
            dmin = Math.Min(dmin, ((xb - xa) * (y - ya) - (yb - ya) * (x - xa)) / Dist(xa, ya, xb, yb))
        Next
        ' About 0 when the arc touches the line; negative when it crosses below.
        Return dmin
    End Function

    <Fact>
    Public Sub J29_CerchiTangentiAlSegmentoESopraLaSpezzata()
        Dim fm As Principale = Programma.Avvia()
        GeneraCircolari(fm, SuperficiCircolari.tgsegmento, Sub(s)
                                                              Maglia(s, "2500", "2400", "300", 4, 3)
                                                              ' The segment runs from (10,3) to (40,1) m.
                                                              Segmento(s, "1000", "300", "4000", "100")
                                                          End Sub)
        ' Segmento leaves exactly two points.
        Assert.Equal(2, gp_segnum)
        Assert.True(gp_nsuptot > 0)
        For ic = 0 To gp_ncentri - 1
            Assert.InRange(gp_numsup(ic), 0, 1)
            ' the radius is the distance from the centre to the segment: the arc touches it
            If gp_numsup(ic) = 1 Then Assert.Equal(0.0, DistanzaMinimaDaRetta(ic, 0, 10, 3, 40, 1), 3)
        Next
        ' The tangent circles also meet the ground at both ends.
        ControllaSuperfici()

        GeneraCircolari(fm, SuperficiCircolari.soprasegmento, Sub(s)
                                                                 Maglia(s, "2500", "2400", "300", 4, 3)
                                                                 ' Radii 16 to 24 m in steps of 2.
                                                                 Raggio(s, "1600", "200", 4)
                                                                 ' This segment lies 3 m higher, from (10,6) to
                                                                 ' (40,4).
                                                                 Segmento(s, "1000", "600", "4000", "400")
                                                             End Sub)
        Assert.True(gp_nsuptot > 0)
        For ic = 0 To gp_ncentri - 1
            For isup = 0 To gp_numsup(ic) - 1
                ' The arc never goes below the line; -0.001 allows for the sampling.
                Assert.True(DistanzaMinimaDaRetta(ic, isup, 10, 6, 40, 4) >= -0.001)
            Next
        Next
        ControllaSuperfici()
    End Sub


    <Fact>
    Public Sub J30_SuperficiGenericheDaCoordinateTraslateVersoIlBasso()
        Dim fm As Principale = Programma.Avvia()
        ' The vertices of the base surface in cm: (24,14.9), (28,8), (34,4.5) and (44,7) m.
        Dim pts = New Double(,) {{2400, 1490}, {2800, 800}, {3400, 450}, {4400, 700}}
        Programma.Esegui(Sub() Programma.Clic(fm, "GeneraliCalcoloToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is AnalisiGenerali Then
                    Dim ag As AnalisiGenerali = CType(f, AnalisiGenerali)
                    ag.BeginInvoke(New Action(Sub()
                                                  ' Superficie generica uses SuperficieGen in place of
                                                  ' the circular form.
                                                  ag.rb_generica.Checked = True
                                                  Programma.Clic(ag, "ImpSuperficie_Click")
                                                  Programma.Clic(ag, "Conferma_Click")
                                              End Sub))
                ElseIf TypeOf f Is SuperficieGen Then
                    Dim sg As SuperficieGen = CType(f, SuperficieGen)
                    sg.BeginInvoke(New Action(Sub()
                                                  ' The base surface is typed in as coordinates.
                                                  sg.rb_coordinate.Checked = True
                                                  ' no points yet: Conferma is refused
                                                  Programma.Clic(sg, "Conferma_Click")
                                                  For i = 0 To 3
                                                      ' Each point needs a row first; its cells are then
                                                      ' written directly.
                                                      Programma.Clic(sg, "Aggiungi_Click")
                                                      Cella(sg.gri_superficie, i, 0, pts(i, 0).ToString())
                                                      Cella(sg.gri_superficie, i, 1, pts(i, 1).ToString())
                                                  Next
                                                  ' Four surfaces: the base and three copies.
                                                  sg.txt_numsup.Text = "4"
                                                  Scrivi(sg.num_traslaz, "0.5")
                                                  ' Index 1 is the downward direction, as the checks
                                                  ' below show.
                                                  sg.cb_direzione.SelectedIndex = 1
                                                  Programma.Clic(sg, "Conferma_Click")
                                              End Sub))
                End If
                Return DialogResult.None
            End Function)
        ' The first Conferma, with no points, gave the refusal; the second generated the surfaces.
        Assert.Equal("Non è stata definita una superficie.", Programma.Messaggi(0))
        Assert.Equal("Sono state generate 4 superfici di scivolamento.", Programma.Messaggi(1))
        ' The generic surfaces are counted in gp_nsuper, not gp_nsuptot.
        Assert.Equal(4, gp_nsuper)
        ' each surface is the base one 0.5 m lower, cut where it meets the ground
        For k = 0 To 3
            Dim n As Integer = gp_numpunt(k)
            ' The ends are cut where the lowered surface meets the ground.
            Assert.Equal(Terreno(gp_xspunto(0, k)), gp_yspunto(0, k), 6)
            Assert.Equal(Terreno(gp_xspunto(n - 1, k)), gp_yspunto(n - 1, k), 6)
            For j = 0 To n - 1
                ' Surface k lies 0.5 × k m below the base, so k = 0 is the base itself and at x =
                ' 28 surface 2 is at 7.
                If gp_xspunto(j, k) = 28 Then Assert.Equal(8 - 0.5 * k, gp_yspunto(j, k), 6)
                If gp_xspunto(j, k) = 34 Then Assert.Equal(4.5 - 0.5 * k, gp_yspunto(j, k), 6)
            Next
        Next
        ' Elabora gives each one a Fellenius factor; the deeper ones here are safer
        Elabora(fm)
        ' Each factor is plausible, and grows with each deeper surface.
        For k = 0 To 3
            Assert.InRange(gp_fsfell_sgen(k), 0.5, 3.0)
            If k > 0 Then Assert.True(gp_fsfell_sgen(k) > gp_fsfell_sgen(k - 1))
        Next
        ' The least factor belongs to the highest surface, index 0.
        Assert.Equal(gp_fsfell_sgen(0), gp_fsfell_min)

        ' Morgenstern-Price too (behind the demo check); Visualizza strisce deletes surface 1: the
        ' next one takes its place and its number, with its factors.
        gp_morpri = True
        Elabora(fm)
        ' The factors of surface 1 are saved before the deletion moves it.
        Dim fsf As Double = gp_fsfell_sgen(1), fsm As Double = gp_fsmpri_sgen(1)
        ' Morgenstern-Price factors also grow with depth.
        Assert.True(fsm > gp_fsmpri_sgen(0) AndAlso gp_fsmpri_sgen(0) > 0)
        Dim visto As Decimal = 0
        ' Cleared so that actions of other tests do not run on these forms.
        RisultatiTest.Azioni.Clear()
        ' The action runs on the VisualizzaStrisce form once it opens.
        RisultatiTest.Azioni("VisualizzaStrisce") = Sub(f)
                                                        Dim vs As VisualizzaStrisce = CType(f, VisualizzaStrisce)
                                                        ' The up-down counts from 1, so 1 means surface
                                                        ' index 0.
                                                        vs.ud_superfici.Value = 1
                                                        Programma.Clic(vs, "EliminaSuperificie_Click")
                                                        ' The counter read after the deletion.
                                                        visto = vs.ud_superfici.Value
                                                    End Sub
        RisultatiTest.Esegui(fm, "VisualizzaToolStripMenuItem_Click")
        ' The former surface 1 is now index 0, and selection and counter stay on the first place.
        Assert.Equal(3, gp_nsuper)
        Assert.Equal(0, gp_supgen_sel)
        Assert.Equal(1D, visto)
        ' Its saved Fellenius and Morgenstern-Price factors moved with it.
        Assert.Equal(fsf, gp_fsfell_sgen(0))
        Assert.Equal(fsm, gp_fsmpri_sgen(0))
        ' The minimum is taken again over the three surfaces that remain.
        Assert.Equal(Enumerable.Range(0, 3).Min(Function(k) gp_fsmpri_sgen(k)), gp_fsmopr_min)
    End Sub

    ''' <summary>Calcolo > Elabora, confirmed when the run ends; returns the log of the run.</summary>
    Friend Shared Function Elabora(ByVal fm As Principale) As List(Of String)
        ' Gathers the messages the run writes into its list.
        Dim log As New List(Of String)
        Programma.Esegui(Sub() Programma.Clic(fm, "ElaboraToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is Elabora Then
                    ' The timer handler is called directly, so the calculation runs at once
                    ' instead of waiting for the timer.
                    Programma.Clic(f, "Timer1_Tick")
                    ' The list is read before OK is returned, while the form still holds it.
                    For Each o In CType(f, Elabora).c_listamsg.Items
                        log.Add(o.ToString())
                    Next
                    ' OK closes the Elabora form.
                    Return DialogResult.OK
                End If
                ' Any other form is left to its own flow.
                Return DialogResult.None
            End Function)
        Return log
    End Function

    <Fact>
    Public Sub J28_SenzaStratiOSenzaSuperficiCheTaglianoIlPendioNonSiCalcola()
        Dim fm As Principale = Programma.Avvia()
        ' circles too small to reach the ground from centres high above it
        GeneraCircolari(fm, SuperficiCircolari.generica, Sub(s)
                                                            ' Centres at 40 m height with a 5 m radius cannot
                                                            ' reach ground that is at most 15 m high. 2 × 2
                                                            ' gives 4 centres.
                                                            Maglia(s, "2500", "4000", "300", 2, 2)
                                                            Raggio(s, "500")
                                                        End Sub)
        Assert.Equal(4, gp_ncentri)
        ' The centres are kept even though no surface was found.
        Assert.Equal(0, gp_nsuptot)
        Assert.StartsWith("Non sono state generate superfici di scivolamento.", Programma.Messaggi(0))
        Elabora(fm)
        ' Elabora refuses to calculate and shows exactly one message.
        Assert.Equal("Impossibile effettuare il calcolo perchè" & vbCrLf & "non sono state generate supefici di scivolamento", Programma.Messaggi.Single())
        ' No calculation result is flagged.
        Assert.False(gp_calces)

        ' The layers are cleared directly in the shared state instead of through the menu.
        gp_numstra = 0
        ' Generali calcolo then refuses at once, before any form needs filling.
        Programma.Esegui(Sub() Programma.Clic(fm, "GeneraliCalcoloToolStripMenuItem_Click"), Programma.Rispondi(DialogResult.OK))
        Assert.Equal("Impossibile creare superfici di scorrimento perchè" & vbCrLf & "non è stata definita la stratigrafia.", Programma.Messaggi.Single())
    End Sub

    <Fact>
    Public Sub J29eJ30_SegmentoESuperficieGenericaDisegnatiColMouse()
        Dim fm As Principale = Programma.Avvia()
        ' Tangente segmento > Imposta superficie > Disegna: the segment is drawn with the mouse
        Programma.Esegui(Sub() Programma.Clic(fm, "GeneraliCalcoloToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is AnalisiGenerali Then
                    Dim ag As AnalisiGenerali = CType(f, AnalisiGenerali)
                    ag.BeginInvoke(New Action(Sub()
                                                  ' Only Imposta superficie is opened; the settings
                                                  ' are not confirmed here.
                                                  ag.rb_circolare.Checked = True
                                                  ag.cb_SupCirc.SelectedIndex = SuperficiCircolari.tgsegmento
                                                  Programma.Clic(ag, "ImpSuperficie_Click")
                                              End Sub))
                ElseIf TypeOf f Is SuperficieCircNuova Then
                    Maglia(CType(f, SuperficieCircNuova), "2500", "2400", "300", 4, 3)
                    ' Disegna closes the dialogs and hands the drawing of the segment to the
                    ' mouse.
                    Programma.Clic(f, "DisegnaPunti_Click")
                End If
                Return DialogResult.None
            End Function)
        ' No message has been shown yet.
        Assert.Empty(Programma.Messaggi)
        ' Three clicks give three points, making two segments.
        Clicca(fm, 10, 3)
        Clicca(fm, 25, 2)
        Clicca(fm, 40, 1)
        ' Chiudi funzione reopens the settings and the surface dialog; both are confirmed
        Programma.Esegui(Sub() Programma.Clic(fm, "ChiudiFunzioneToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is SuperficieCircNuova Then
                    Programma.Clic(f, "Conferma_Click")
                ElseIf TypeOf f Is AnalisiGenerali Then
                    f.BeginInvoke(New Action(Sub() Programma.Clic(f, "Conferma_Click")))
                End If
                Return DialogResult.None
            End Function)
        ' The drawn points replace the two typed in earlier tests.
        Assert.Equal(3, gp_segnum)
        ' Precision 1 allows for the rounding of the click to a pixel.
        Assert.Equal(25.0, gp_segmex(1), 1)
        Assert.Equal(2.0, gp_segmey(1), 1)
        ' One message, for the 12 centres of the grid.
        Assert.StartsWith("Sono state generate " & gp_nsuptot & " superfici di scivolamento." & vbCrLf & "Il numero di centri è pari a 12.", Programma.Messaggi.Single())
        Assert.True(gp_nsuptot > 0)
        Assert.Equal(Somma(), gp_nsuptot)
        For ic = 0 To gp_ncentri - 1
            For isup = 0 To gp_numsup(ic) - 1
                ' tangent to one of the two drawn segments
                Dim d1 As Double = DistanzaMinimaDaRetta(ic, isup, gp_segmex(0), gp_segmey(0), gp_segmex(1), gp_segmey(1))
                Dim d2 As Double = DistanzaMinimaDaRetta(ic, isup, gp_segmex(1), gp_segmey(1), gp_segmex(2), gp_segmey(2))
                ' Each arc touches at least one of the two segments, within 1 mm.
                Assert.True(Math.Abs(d1) < 0.001 Or Math.Abs(d2) < 0.001)
            Next
        Next
        ControllaSuperfici()

        ' Superficie generica > Disegna: the base surface is drawn with the mouse
        Programma.Esegui(Sub() Programma.Clic(fm, "GeneraliCalcoloToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is AnalisiGenerali Then
                    Dim ag As AnalisiGenerali = CType(f, AnalisiGenerali)
                    ag.BeginInvoke(New Action(Sub()
                                                  ag.rb_generica.Checked = True
                                                  ' Superficie generica is chosen; Imposta superficie
                                                  ' opens the SuperficieGen form.
                                                  Programma.Clic(ag, "ImpSuperficie_Click")
                                              End Sub))
                ElseIf TypeOf f Is SuperficieGen Then
                    Dim sg As SuperficieGen = CType(f, SuperficieGen)
                    ' Drawing mode with three surfaces; Disegna closes the forms for the mouse.
                    sg.rb_disegna.Checked = True
                    sg.txt_numsup.Text = "3"
                    ' The drawing of the base surface starts on the main window.
                    Programma.Clic(sg, "Disegna_Click")
                End If
                Return DialogResult.None
            End Function)
        ' Four points in metres, the same as the typed coordinates of J30.
        For Each p In {New PointF(24, 14.9), New PointF(28, 8), New PointF(34, 4.5), New PointF(44, 7)}
            Clicca(fm, p.X, p.Y)
        Next
        ' Closing the drawing reopens SuperficieGen and then the settings, and both are confirmed.
        Programma.Esegui(Sub() Programma.Clic(fm, "ChiudiFunzioneToolStripMenuItem_Click"),
            Function(f, testo)
                If testo IsNot Nothing Then Return DialogResult.OK
                If TypeOf f Is SuperficieGen Then
                    Dim sg As SuperficieGen = CType(f, SuperficieGen)
                    sg.BeginInvoke(New Action(Sub()
                                                  ' Lowered by 0.5 m on each copy, direction index 1,
                                                  ' as in J30.
                                                  Scrivi(sg.num_traslaz, "0.5")
                                                  sg.cb_direzione.SelectedIndex = 1
                                                  Programma.Clic(sg, "Conferma_Click")
                                              End Sub))
                ElseIf TypeOf f Is AnalisiGenerali Then
                    f.BeginInvoke(New Action(Sub() Programma.Clic(f, "Conferma_Click")))
                End If
                Return DialogResult.None
            End Function)
        Assert.Equal("Sono state generate 3 superfici di scivolamento.", Programma.Messaggi.Single())
        Assert.Equal(3, gp_nsuper)
        ' Making generic surfaces leaves no circular ones in the count.
        Assert.Equal(0, gp_nsuptot)
        For k = 0 To 2
            ' Both ends of each surface lie on the ground.
            Assert.Equal(Terreno(gp_xspunto(0, k)), gp_yspunto(0, k), 6)
            Assert.Equal(Terreno(gp_xspunto(gp_numpunt(k) - 1, k)), gp_yspunto(gp_numpunt(k) - 1, k), 6)
        Next
    End Sub

End Class
