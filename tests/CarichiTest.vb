Imports System.Reflection

''' <summary>J19 and J20: loads defined in the Carichi dialog, edited with ProprCarico and deleted by clicking.</summary>
Public Class CarichiTest

    <Fact>
    Public Sub J19_CarichiRifiutatiInDemoEDietroIlControlloAssegnatiDaTastiera()
        Dim fm As Principale = Programma.Avvia()
        Programma.Esegui(Sub() Programma.Clic(fm, "CarichiToolStripMenuItem_Click"), Programma.Rispondi(DialogResult.OK))
        Assert.Single(Programma.Messaggi)
        Assert.Contains("in questa versione DEMO", Programma.Messaggi(0))
        Assert.Equal(1, gp_numcar)

        ' Behind the check: the dialog the menu would open, filled as a user does.
        Dim frm As New Carichi
        frm.GetType().GetField("m_prc", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, fm)
        Dim xfinRifiutato As Double = -1
        Programma.Esegui(Sub() frm.ShowDialog(fm),
                         Function(f, testo)
                             If testo IsNot Nothing Then Return DialogResult.OK
                             Programma.Clic(f, "bt_aggiungi_Click")
                             Ctl(Of CheckBox)(f, "cb_attiva").Checked = True
                             Ctl(Of RadioButton)(f, "rb_distribuito").Checked = True
                             Ctl(Of RadioButton)(f, "rb_datastierax").Checked = True
                             Ctl(Of RadioButton)(f, "rb_automatico").Checked = True
                             Ctl(Of RadioButton)(f, "rb_verticale").Checked = True
                             Digita(f, "num_valoreiniz", "10")
                             Digita(f, "num_valorefin", "10")
                             Digita(f, "num_xiniziale", "200")
                             Digita(f, "num_xfinale", "6000")     ' 60 m: beyond the 50 m profile
                             xfinRifiutato = gp_xfinal(1)
                             Digita(f, "num_xfinale", "800")
                             Programma.Clic(f, "Assegna_Click")
                             Return DialogResult.OK
                         End Function)
        Assert.Empty(Programma.Messaggi)
        Assert.Equal(2, gp_numcar)
        Assert.True(gp_caratt(1))
        Assert.Equal(1, gp_tipcar(1))
        Assert.NotEqual(60.0, xfinRifiutato)
        Assert.Equal(10.0, gp_qinizi(1), 6)   ' kPa, as the demo road load (20)
        Assert.Equal(2.0, gp_xinizi(1), 6)
        Assert.Equal(8.0, gp_xfinal(1), 6)
        Assert.Equal(15.0, gp_yinizi(1), 6)   ' on the crest
        Assert.Contains("tipo=carico|indice=1|", Info(fm, 5.0, 15.3))
    End Sub

    <Fact>
    Public Sub J20_ProprCaricoSpostaIlCaricoEntroIlPendioPoiEliminaCarichi()
        Dim fm As Principale = Programma.Avvia()
        ' Right-click on the demo road load (x 12..18 on the crest).
        Muovi(fm, 15.0, 15.3)
        Assert.Equal(0, gp_carsel)
        Dim xFuori As Double = -1
        Programma.Esegui(Sub() Programma.Clic(fm, "ProprietàCaricoToolStripMenuItem_Click"),
                         Function(f, testo)
                             If testo IsNot Nothing Then Return DialogResult.OK
                             Ctl(Of RadioButton)(f, "rb_ascissa").Checked = True
                             Digita(f, "num_xcar", "6000")    ' 60 m: outside the slope
                             xFuori = gp_xinizi(0)
                             Digita(f, "num_xcar", "1000")
                             Programma.Clic(f, "Conferma_Click")
                             Return DialogResult.None
                         End Function)
        Assert.Equal(12.0, xFuori, 6)
        Assert.Equal(10.0, gp_xinizi(0), 6)
        Assert.Equal(ModuleStrati.TrovaySuperiore(10.0), gp_yinizi(0), 6)

        ' Elimina carichi: a click beside the load is refused, a click on it deletes it.
        Programma.Esegui(Sub()
                             Programma.Clic(fm, "EliminaCarichiToolStripMenuItem_Click")
                             Clicca(fm, 45.0, 1.0)
                             Clicca(fm, 14.0, 15.3)
                         End Sub, Programma.Rispondi(DialogResult.OK))
        Assert.Equal({"Cliccare un carico"}, Programma.Messaggi.ToArray())
        Assert.Equal(1, gp_numcar)
        Assert.False(gp_caratt(0))
        Assert.DoesNotContain("tipo=carico", Info(fm, 14.0, 15.3))

        Programma.Esegui(Sub() Programma.Clic(fm, "EliminaCarichiToolStripMenuItem_Click"), Programma.Rispondi(DialogResult.OK))
        Assert.Equal({"Non sono stati definiti carichi."}, Programma.Messaggi.ToArray())
    End Sub

    ''' <summary>With results, Cancella carico on the last load leaves no load, as without results.</summary>
    <Fact>
    Public Sub J20_CancellaUltimoCaricoConRisultatiPoiEliminaCarichi()
        Dim fm As Principale = Programma.Avvia()
        gp_calces = True
        Muovi(fm, 15.0, 15.3)
        Programma.Esegui(Sub()
                             Programma.Clic(fm, "CancellaCaricoToolStripMenuItem_Click")
                             Programma.Clic(fm, "EliminaCarichiToolStripMenuItem_Click")
                         End Sub, Programma.Rispondi(DialogResult.Yes))
        Assert.Equal("Non sono stati definiti carichi.", Programma.Messaggi.Last())
    End Sub

    '--- helpers: the user's typing and mouse on the program's own controls ---

    Friend Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal nome As String) As T
        Return CType(f.Controls.Find(nome, True)(0), T)
    End Function

    ''' <summary>Types testo into a number box and leaves it (the box then asks its form's consent).</summary>
    Friend Shared Sub Digita(ByVal f As Control, ByVal nome As String, ByVal testo As String)
        Dim c As CtrNumero = Ctl(Of CtrNumero)(f, nome)
        c.Text = testo
        GetType(CtrNumero).GetMethod("Conferma", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, Nothing)
    End Sub

    Friend Shared Sub Muovi(ByVal fm As Principale, ByVal x As Double, ByVal y As Double)
        Mouse(fm, "OnMouseMove", x, y)
    End Sub

    Friend Shared Sub Clicca(ByVal fm As Principale, ByVal x As Double, ByVal y As Double)
        Mouse(fm, "OnMouseClick", x, y)
    End Sub

    Private Shared Sub Mouse(ByVal fm As Principale, ByVal evento As String, ByVal x As Double, ByVal y As Double)
        Dim p As Point = fm.m_minicad.CadPuntoFormDaReale(x, y)
        GetType(Control).GetMethod(evento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm.m_minicad, New Object() {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
    End Sub

    ''' <summary>The info string of the drawn element at (x, y), as the program's own picking finds it.</summary>
    Friend Shared Function Info(ByVal fm As Principale, ByVal x As Double, ByVal y As Double) As String
        Dim p As Point = fm.m_minicad.CadPuntoFormDaReale(x, y)
        Dim nome As String = "", inf As String = ""
        fm.m_minicad.CadRicercaInfo(p.X, p.Y, 10, nome, inf)
        Return inf
    End Function

End Class
