Imports System.Reflection

Public Class AvvioTest

    <Fact>
    Public Sub J1_LaFinestraPrincipaleSiApreInDemoColPendioDimostrativo()
        Dim fm As Principale = Programma.Avvia()
        Assert.True(g_dp.AvvioProgramma)
        Assert.True(g_dp.DemoAttiva)
        Assert.Equal(2, gp_numstra)
        Assert.Equal("Nessuna normativa selezionata", fm.sb_pan1.Text)
        Assert.False(fm.Annulla.Enabled)
        Assert.Equal(g_dp.TitoloProg & " - gp_nuovo.gpd", fm.Text)
    End Sub

    ''' <summary>
    ''' On screen the status bar is not hidden under the bottom toolbar, and the right toolbar stands upright.
    ''' At 1600 x 1000, at start and after an analysis, every item of the three toolbars lies inside its
    ''' strip and panel (none on the overflow), and the pointer readout, the grid boxes and the Raggi panels of a
    ''' centre are as wide as their text.
    ''' </summary>
    <Fact>
    Public Sub J1_BarraDiStatoEBarraDestraSiVedono()
        For Each analisi As Boolean In {False, True}
            Dim fm As Principale = If(analisi, RisultatiTest.Analizza(), Programma.Avvia())
            fm.Size = New Size(1600, 1000)
            fm.Show()
            If analisi Then
                RisultatiTest.Esegui(fm, "RaggiToolStripMenuItem_Click")
                VisteTest.ClicCad(fm, gp_xcentro(5) + 0.1, gp_ycentro(5))
            End If
            GetType(Control).GetMethod("OnMouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm.m_minicad, New Object() {New MouseEventArgs(MouseButtons.None, 0, 10, 10, 0)})
            Application.DoEvents()
            Assert.False(fm.StatusStrip1.Bounds.IntersectsWith(fm.ToolStrip3.Bounds))
            Assert.Equal(Orientation.Vertical, fm.ToolStrip2.Orientation)
            Assert.True(fm.ToolStripContainer1.ContentPanel.Width > fm.ToolStripContainer1.RightToolStripPanel.Width * 10)
            For Each ts As ToolStrip In {fm.ToolStrip1, fm.ToolStrip2, fm.ToolStrip3}
                For Each it As ToolStripItem In ts.Items.Cast(Of ToolStripItem)().Where(Function(x) x.Available)
                    Assert.False(it.IsOnOverflow, it.Name)
                    Assert.True(New Rectangle(Point.Empty, ts.Size).Contains(it.Bounds) AndAlso ts.Parent.ClientRectangle.Contains(New Rectangle(ts.Location + it.Bounds.Location, it.Size)), it.Name)
                Next
            Next
            For Each c As Control In {fm.sgnaps_x0.Control, fm.sgnaps_y0.Control, fm.sgnaps_px.Control, fm.sgnaps_py.Control}
                Assert.True(c.Width >= TextRenderer.MeasureText(c.Text, c.Font).Width, c.Text)
            Next
            For Each it As ToolStripItem In {fm.lb_puntatore, fm.sb_pan2, fm.sb_pan3}
                Assert.True(it.Width >= TextRenderer.MeasureText(it.Text, it.Font).Width, it.Text)
            Next
        Next
    End Sub

End Class
