Imports System.Reflection

''' <summary>
''' J35/J43/J44 by hand: Raggi with a click on a centre, Esc and Enter during a tool, Opzioni
''' disegno (Conferma and Annulla) and File > Colore sfondo, after the analysis of RisultatiTest.Analizza.
''' </summary>
Public Class VisteTest

    ''' <summary>A left click on the drawing at the real point (x, y), as the mouse gives it.</summary>
    Friend Shared Sub ClicCad(ByVal fm As Principale, ByVal x As Double, ByVal y As Double)
        Dim p As Point = fm.m_minicad.CadPuntoFormDaReale(x, y)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm.m_minicad, New Object() {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
    End Sub

    Private Shared Sub Tasto(ByVal fm As Principale, ByVal k As Keys)
        fm.GetType().GetMethod("Principale_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm, New Object() {fm, New KeyEventArgs(k)})
    End Sub

    <Fact>
    Public Sub J35_J44_RaggiDiUnCentroMostranoFsERaggioFinoAEscOInvio()
        Dim fm As Principale = RisultatiTest.Analizza()
        Dim norma As String = fm.sb_pan1.Text
        fm.VisualizzaRaggi.Checked = True
        Assert.Empty(RisultatiTest.Esegui(fm, "VisualizzaRaggi_Click"))
        Assert.Equal("Selezionare centro", fm.sb_pan1.Text)
        ' A click next to centre 6 picks it; the panels keep its first and last surfaces' FS and radius.
        Dim i As Integer = 5
        ClicCad(fm, gp_xcentro(i) + 0.1, gp_ycentro(i))
        Assert.Equal(String.Format("FS sup 1= {0:N3}, r = {1:N0} cm", gp_fsfellen(0, i), gp_ragsup(0, i) * 100), fm.sb_pan2.Text)
        Assert.Equal(String.Format("FS sup 2= {0:N3}, r = {1:N0} cm", gp_fsfellen(gp_numsup(i) - 1, i), gp_ragsup(gp_numsup(i) - 1, i) * 100), fm.sb_pan3.Text)
        Assert.True(fm.VisualizzaRaggi.Checked)
        Assert.Equal("Selezionare centro", fm.sb_pan1.Text)
        ' Esc ends the tool: status text of the code, panels cleared, button released.
        Tasto(fm, Keys.Escape)
        Assert.Equal(norma, fm.sb_pan1.Text)
        Assert.Equal("", fm.sb_pan2.Text)
        Assert.False(fm.VisualizzaRaggi.Checked)
        ' Enter (Chiudi funzione) ends it too: a later click picks no centre.
        RisultatiTest.Esegui(fm, "RaggiToolStripMenuItem_Click")
        Tasto(fm, Keys.Enter)
        Assert.Equal(norma, fm.sb_pan1.Text)
        ClicCad(fm, gp_xcentro(i), gp_ycentro(i))
        Assert.Equal("", fm.sb_pan2.Text)
    End Sub

    ''' <summary>Answers the colour dialog with c (as if picked and confirmed), the rest as RisultatiTest does.</summary>
    Private Shared Function ConColore(ByVal dlg As Func(Of ColorDialog), ByVal c As Color) As Func(Of Form, String, DialogResult)
        Return Function(f, testo)
                   If f.Text = "Color" Then
                       dlg().Color = c
                       Return DialogResult.OK
                   End If
                   Return RisultatiTest.Risposta(f, testo)
               End Function
    End Function

    ''' <summary>Colour index of the critical arc on the FS layer, from the DXF the program exports.</summary>
    Private Shared Function ColoreCritica(ByVal fm As Principale) As String
        RisultatiTest.NomeFile = RisultatiTest.Nuovo("viste_fs.dxf")
        RisultatiTest.Esegui(fm, "EsportaInDXFToolStripMenuItem1_Click")
        Return RisultatiTest.EntitaDxf(RisultatiTest.NomeFile).Single(Function(e) e(0) = "ARC" AndAlso e(1) = "FS")(5)
    End Function

    <Fact>
    Public Sub J43_OpzioniDisegnoConfermaRidisegnaAnnullaRipristinaEColoreSfondo()
        Dim fm As Principale = RisultatiTest.Analizza()
        RisultatiTest.Esegui(fm, "FsMinimoToolStripMenuItem_Click")
        Assert.True(gp_fsfell_min < FsMinimoNorma())
        Assert.Equal("1", ColoreCritica(fm))
        Dim opz As Func(Of ColorDialog) = Function() Application.OpenForms.OfType(Of OpzioniVisualizzazione)().First().dlg_colore
        ' Annulla puts the colour back; Conferma keeps it and the critical surface is redrawn in it.
        Dim gestore As String = "Annulla_Click"
        RisultatiTest.Azioni("OpzioniVisualizzazione") = Sub(f)
                                                              Programma.Clic(f, "btn_colscritica_Click")
                                                              Programma.Clic(f, gestore)
                                                          End Sub
        Programma.Esegui(Sub() Programma.Clic(fm, "OpzioniDisegnoToolStripMenuItem_Click"), ConColore(opz, Color.Blue))
        Assert.Equal(Color.Red, gp_col_scritic)
        gestore = "Conferma_Click"
        Programma.Esegui(Sub() Programma.Clic(fm, "OpzioniDisegnoToolStripMenuItem_Click"), ConColore(opz, Color.Blue))
        Assert.Equal(Color.Blue, gp_col_scritic)
        Assert.Equal("5", ColoreCritica(fm))
        ' File > Colore sfondo colours the window.
        Programma.Esegui(Sub() Programma.Clic(fm, "ColoreSfondoToolStripMenuItem_Click_1"), ConColore(Function() fm.dlg_colore, Color.LightGray))
        Assert.Equal(Color.LightGray, fm.BackColor)
    End Sub

    ''' <summary>Paints the drawing control as its window does, into a bitmap.</summary>
    Private Shared Function Dipinto(ByVal mc As CtrMiniCad) As Bitmap
        Dim bmp As New Bitmap(mc.ClientSize.Width, mc.ClientSize.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            GetType(Control).GetMethod("OnPaint", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mc, New Object() {New PaintEventArgs(g, mc.ClientRectangle)})
        End Using
        Return bmp
    End Function

    <Fact>
    Public Sub J43_ColoreMiniCadSubitoSulDisegno()
        Dim fm As Principale = Programma.Avvia()
        Assert.Equal(fm.m_minicad.BackColor.ToArgb(), Dipinto(fm.m_minicad).GetPixel(30, 30).ToArgb())
        ' Strumenti > Colore MiniCad: the next paint shows the new background, no other redraw needed.
        Programma.Esegui(Sub() Programma.Clic(fm, "ColoreMiniCadToolStripMenuItem_Click"), ConColore(Function() fm.dlg_colore, Color.LightGray))
        Assert.Equal(Color.LightGray.ToArgb(), Dipinto(fm.m_minicad).GetPixel(30, 30).ToArgb())
    End Sub

    <Fact>
    Public Sub J44_MisuraDistanzaConUnSoloPuntoNumeroPuntiNonValido()
        Dim fm As Principale = Programma.Avvia()
        Programma.Clic(fm, "MisuraDistanzaToolStripMenuItem_Click")
        ClicCad(fm, 20, 15)
        ' Enter with one point: the second point is missing, FunzChiudi catches it (no distance to the origin).
        Programma.Esegui(Sub() Tasto(fm, Keys.Enter), Programma.Rispondi(DialogResult.OK))
        Assert.Equal("Numero punti non valido.", Programma.Messaggi.Single())
    End Sub

End Class
