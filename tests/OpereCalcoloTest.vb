Imports System.Reflection

''' <summary>
''' J31 with works: the demo slope, one circle from the crest's edge to the toe, an anchor and
''' a reinforced-earth block dropped on it as from the Interventi list, then Calcolo > Elabora.
''' </summary>
Public Class OpereCalcoloTest

    <Fact>
    Public Sub J31_ConInterventiAttiviTiranteETerraRinforzataAlzanoIlFattore()
        Dim fm As Principale = Programma.Avvia()
        ' centre (32; 16), radius 13.6 m: from (18.4; 15) to the toe (40; 5)
        SuperficiTest.GeneraCircolari(fm, SuperficiCircolari.generica, Sub(s)
                                                                          SuperficiTest.Maglia(s, "3200", "1600", "100", 1, 1)
                                                                          SuperficiTest.Raggio(s, "1360")
                                                                      End Sub)
        gp_bishop = True   ' behind the demo check, as is gp_attint below
        Dim senza As Double() = Minimi(fm)

        ' Demo anchor (7 + 5 m at 20°, 700 kN tendon, 100 kN pull) from the face at x 30: the circle
        ' crosses its bonded length. Works off (what the demo dialog sets): nothing changes.
        Programma.Esegui(Sub() Rilascia(fm, InsIntervento.tirante, 30.0, 10.0), Programma.Rispondi(DialogResult.OK))
        Assert.Equal(1, gp_ntir)
        Assert.Equal(senza, Minimi(fm))
        ' Works on: the anchor holds the slope up, by moments (Bishop) as by forces on the base (Fellenius).
        gp_attint = True
        Dim tirante As Double() = Minimi(fm)
        Assert.True(tirante(0) > 1.1 * senza(0) AndAlso tirante(1) > 1.1 * senza(1), String.Join(" ", tirante) & " / " & String.Join(" ", senza))
        ' The demo reinforced earth (5 geogrids, 4 m) inside the slope at (25; 6) adds its pull-out.
        Programma.Esegui(Sub() Rilascia(fm, InsIntervento.terrarinf, 25.0, 6.0), Programma.Rispondi(DialogResult.OK))
        Assert.StartsWith("Posizione della terra rinforzata Terra rinforzata 1 valida.", Programma.Messaggi(1))
        Dim entrambi As Double() = Minimi(fm)
        Assert.True(entrambi(0) > tirante(0) AndAlso entrambi(1) > tirante(1))
        ' A second block at (38; 4), partly outside the slope, is not valid: the first one's soil stays.
        Programma.Esegui(Sub() Rilascia(fm, InsIntervento.terrarinf, 38.0, 4.0), Programma.Rispondi(DialogResult.OK))
        Assert.Equal(2, gp_nter)
        Dim due As Double() = Minimi(fm)
        Assert.True(Math.Abs(due(0) - entrambi(0)) < 0.0001 AndAlso Math.Abs(due(1) - entrambi(1)) < 0.0001, String.Join(" ", due) & " / " & String.Join(" ", entrambi))
    End Sub

    <Fact>
    Public Sub J31_SuperficieGenericaTagliaLaBaseDellaTerraRinforzata()
        Dim fm As Principale = Programma.Avvia()
        Programma.Esegui(Sub() Rilascia(fm, InsIntervento.terrarinf, 25.0, 6.0), Programma.Rispondi(DialogResult.OK))
        gp_attint = True
        ' (12; 16) (18; 9) (24; 5) (42; 6): the second segment crosses the block's base (y 6) at x 22.5,
        ' where a slice begins.
        Dim x() As Double = {12, 18, 24, 42}, y() As Double = {16, 9, 5, 6}
        gp_nsuper = 1
        gp_numpunt(0) = 4
        For i As Integer = 0 To 3
            gp_xspunto(i, 0) = x(i)
            gp_yspunto(i, 0) = y(i)
        Next
        PuntiSuperficiGeneriche()
        VerticiStrisceSupGen(0)
        Assert.Contains(22.5, Enumerable.Range(0, gp_numpal).Select(Function(i) Math.Round(gp_xpalet(i), 6)))
    End Sub

    ''' <summary>Calcolo > Elabora; the minimum factors of Fellenius and Bishop.</summary>
    Private Shared Function Minimi(ByVal fm As Principale) As Double()
        SuperficiTest.Elabora(fm)
        Assert.True(gp_calces)
        Return {gp_fsfell_min, gp_fsbish_min}
    End Function

    ''' <summary>Drops the first row of type tipo of the Interventi list on the drawing at (x, y).</summary>
    Private Shared Sub Rilascia(ByVal fm As Principale, ByVal tipo As InsIntervento, ByVal x As Double, ByVal y As Double)
        Dim p As Point = fm.m_minicad.PointToScreen(fm.m_minicad.CadPuntoFormDaReale(x, y))
        Dim d As New DataObject
        d.SetData(GetType(InterventoLista), New InterventoLista(tipo, 0))
        fm.GetType().GetMethod("m_minicad_DragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm, New Object() {fm.m_minicad, New DragEventArgs(d, 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

End Class
