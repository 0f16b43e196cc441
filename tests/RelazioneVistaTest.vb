Imports System.Reflection

''' <summary>
''' J41-J44: the report and the DXF export after an analysis, the display options and the drawing
''' tools of the main window (snap, grid, zoom, measure). Dialogs are answered as in RisultatiTest.
''' </summary>
Public Class RelazioneVistaTest

    ''' <summary>A left click on the drawing at the pixel of the real point (x, y), as the mouse gives it.</summary>
    Private Shared Sub Clic(ByVal fm As Principale, ByVal x As Double, ByVal y As Double)
        Dim p As Point = fm.m_minicad.CadPuntoFormDaReale(x, y)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm.m_minicad,
            New Object() {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
    End Sub

    <Fact>
    Public Sub J41_RelazioneConIDatiDelProgettoEIlFsMinimo()
        Dim fm As Principale = RisultatiTest.Analizza()
        fm.Show()
        Dim fonts As Integer
        RisultatiTest.Azioni("Relazione") = Sub(f)
                                                Dim r As Relazione = CType(f, Relazione)
                                                fonts = r.cb_font.Items.Count
                                                For Each cb As CheckBox In RisultatiTest.Controlli(r).OfType(Of CheckBox)()
                                                    cb.Checked = True
                                                Next
                                                Programma.Clic(r, "Genera_Click")
                                            End Sub
        RisultatiTest.NomeFile = RisultatiTest.Nuovo("j41_relazione.html")
        Assert.Empty(RisultatiTest.Esegui(fm, "RelazioneToolStripMenuItem1_Click"))
        Assert.True(fonts > 0)
        Dim testo As String = IO.File.ReadAllText(RisultatiTest.NomeFile)
        For Each dato As String In {gp_proget, gp_nomcom, gp_nompro, gp_nomstr(0), gp_nomter(0), "Fellenius", gp_fsfell_min.ToString("0.000")}
            Assert.Contains(dato, testo)
        Next
        Assert.Contains("<img", testo)
    End Sub

    <Fact>
    Public Sub J42_EsportaDxfTuttoEStratiSoltanto()
        Dim fm As Principale = RisultatiTest.Analizza()
        RisultatiTest.NomeFile = RisultatiTest.Nuovo("j42_tutto.dxf")
        RisultatiTest.Esegui(fm, "EsportaInDXFToolStripMenuItem1_Click")
        Dim tutto = RisultatiTest.EntitaDxf(RisultatiTest.NomeFile)
        RisultatiTest.NomeFile = RisultatiTest.Nuovo("j42_strati.dxf")
        RisultatiTest.Esegui(fm, "EsportaInDXFToolStripMenuItem2_Click")
        Dim strati = RisultatiTest.EntitaDxf(RisultatiTest.NomeFile).Where(Function(e) e(0) <> "VERTEX" AndAlso e(0) <> "SEQEND" AndAlso e(0) <> "ENDSEC" AndAlso e(0) <> "EOF").ToList()
        ' Layers only: one closed polygon per layer, no hatch; the whole drawing has hatches and the results.
        Assert.Equal(gp_numstra, strati.Count)
        Assert.All(strati, Sub(e) Assert.Equal("POLYLINE", e(0)))
        Assert.All(strati, Sub(e) Assert.Equal("STRATI", e(1)))
        Assert.Contains(tutto, Function(e) e(0) = "SOLID")
        Assert.Contains(tutto, Function(e) e(0) = "TEXT" AndAlso e(4).Contains(gp_fsfell_min.ToString("0.000")))
    End Sub

    <Fact>
    Public Sub J43_VerticiNomiColoriEImmagine()
        Dim fm As Principale = Programma.Avvia()
        RisultatiTest.Azioni.Clear()
        RisultatiTest.NomeFile = RisultatiTest.Nuovo("j43_prima.dxf")
        RisultatiTest.Esegui(fm, "EsportaInDXFToolStripMenuItem1_Click")
        Dim prima = RisultatiTest.EntitaDxf(RisultatiTest.NomeFile)
        Programma.Clic(fm, "VerticiToolStripMenuItem_Click")
        Programma.Clic(fm, "NumeroVerticiToolStripMenuItem_Click")
        Programma.Clic(fm, "CoordinateVerticiToolStripMenuItem1_Click")
        Programma.Clic(fm, "NomeInfoToolStripMenuItem_Click")
        Assert.True(fm.Vertici.Checked AndAlso fm.NumeroVertici.Checked AndAlso fm.CoordVertici.Checked AndAlso fm.NomeInfo.Checked)
        RisultatiTest.NomeFile = RisultatiTest.Nuovo("j43_dopo.dxf")
        RisultatiTest.Esegui(fm, "EsportaInDXFToolStripMenuItem1_Click")
        Dim dopo = RisultatiTest.EntitaDxf(RisultatiTest.NomeFile)
        ' Vertex markers and texts (indices, coordinates, layer names) are added to the drawing.
        Assert.True(dopo.Where(Function(e) e(0) = "TEXT").Count() > prima.Where(Function(e) e(0) = "TEXT").Count() + gp_punstr(0))
        Assert.True(dopo.Count > prima.Count + 2 * (gp_punstr(0) + gp_punstr(1)))
        Assert.Contains(dopo, Function(e) e(0) = "TEXT" AndAlso e(4).Contains(gp_nomstr(1)))
        ' Colore MiniCad and Salva immagine.
        fm.dlg_colore.Color = Color.LightGray
        Programma.Esegui(Sub() Programma.Clic(fm, "ColoreMiniCadToolStripMenuItem_Click"), Function(f, t) DialogResult.OK)
        Assert.Equal(Color.LightGray.ToArgb(), fm.m_minicad.BackColor.ToArgb())
        Programma.Clic(fm, "CopiaImmagineToolStripMenuItem_Click")
        RisultatiTest.NomeFile = RisultatiTest.Nuovo("j43_vista.jpg")
        RisultatiTest.Esegui(fm, "SalvaImmagineToolStripMenuItem_Click")
        Using img As Image = Image.FromFile(RisultatiTest.NomeFile)
            Assert.Equal(1200, img.Width)
        End Using
    End Sub

    <Fact>
    Public Sub J44_TrappolaSuGrigliaMisuraDistanzaZoomFinestraEOttimizza()
        Dim fm As Principale = Programma.Avvia()
        RisultatiTest.Azioni.Clear()
        fm.Show()
        Application.DoEvents()
        fm.m_minicad.CadVistaOttimizza()
        ' Snap off, Misura distanza near the crest's ends (0; 15) and (20; 15), vertices of the first of
        ' the demo's two layers only: the pointer catches them. It then leaves the vertices.
        fm.sgnaps.Checked = False
        Programma.Clic(fm, "sgnaps_Click")
        Programma.Clic(fm, "MisuraDistanzaToolStripMenuItem_Click")
        Programma.Esegui(Sub()
                             CarichiTest.Muovi(fm, 0.3, 14.7)
                             Clic(fm, 0.3, 14.7)
                             CarichiTest.Muovi(fm, 19.7, 14.7)
                             Clic(fm, 19.7, 14.7)
                         End Sub, AddressOf RisultatiTest.Risposta)
        Assert.Equal(String.Format("Valore Distanza misurata = {0:N2} cm", 2000.0), Assert.Single(Programma.Messaggi))
        CarichiTest.Muovi(fm, 10, 3)
        ' Snap on the grid of step 0.5 m from the origin.
        fm.sgnaps.Checked = True
        Programma.Clic(fm, "sgnaps_Click")
        fm.sgnaps_griglia.Checked = True
        Programma.Clic(fm, "sgnaps_griglia_Click")
        fm.sgnaps_x0.Text = "0"
        fm.sgnaps_y0.Text = "0"
        fm.sgnaps_px.Text = (0.5).ToString()
        fm.sgnaps_py.Text = (0.5).ToString()
        Assert.True(fm.m_minicad.CadTrappolaAttiva)
        Assert.Equal(0.5, fm.m_minicad.CadTrappolaGrigliaPassoX)
        ' Misura distanza: two clicks near (0, 0) and (30, 0) are caught by the grid.
        Programma.Clic(fm, "MisuraDistanzaToolStripMenuItem_Click")
        Programma.Esegui(Sub()
                             Clic(fm, 0.1, 0.12)
                             Clic(fm, 29.93, -0.1)
                         End Sub, AddressOf RisultatiTest.Risposta)
        Assert.Equal(String.Format("Valore Distanza misurata = {0:N2} cm", 3000.0), Assert.Single(Programma.Messaggi))
        ' Zoom finestra on the crest, then Ottimizza back to the whole drawing.
        Dim intero As Double = fm.m_minicad.CadLunghezzaRealeDaForm(100)
        Programma.Clic(fm, "ZoomFinestraToolStripMenuItem_Click")
        Clic(fm, 15, 10)
        Clic(fm, 25, 16)
        Dim zoom As Double = fm.m_minicad.CadLunghezzaRealeDaForm(100)
        Assert.True(zoom < intero / 2)
        Programma.Clic(fm, "OttimizzaToolStripMenuItem_Click")
        Assert.Equal(intero, fm.m_minicad.CadLunghezzaRealeDaForm(100), 6)
    End Sub

End Class
