' Builds the CAD drawing for this program: it creates a fixed set of named layers and draws three
' kinds of cross-section element from per-index parameters. CadCreaLayer creates one layer for
' each name constant in the module and gives each one its state flags. DisegnaTipoMuro,
' DisegnaTipoPalificata and DisegnaTipoTirante each read the gp_ arrays at position ind and build
' their points from the origin (x0, y0). They then add hatch, stroke and dimension styles to
' dis.Stili, add polygons, and add dimensions whose labels are 100 times the measured drawing
' length.
#Region "Imports"
Imports IS_OmniaISCond03.OmniaIS.Cond03
Imports IS_OmniaISBase.OmniaIS.Base
Imports IS_OmniaISExtra.OmniaIS.Extra
Imports IS_OmniaISCond03
Imports IS_OmniaISExtra
Imports IS_OmniaISBase
Imports IS_Esterni.IS_Dati
Imports IS_Esterni.IS_Menu
Imports IS_Esterni.IS_Norme
Imports IS_Esterni.IS_Geotecnica
Imports OmniaIS
Imports OmniaIS.G2d
Imports OmniaIS.Cad
Imports OmniaIS.Risorse

#End Region

Partial Public Module ModuloDisegni


#Region "Cad"

#Region "Costanti CAD"
    ' Nomi dei layer
    Public Const lay_Conci As String = "Strati"
    ''' <summary>
    ''' Layers are looked up by these string values, not by the constant names. Several values
    ''' differ from their constants: lay_Conci is "Strati", and the two Coord constants spell
    ''' "Coor". Changing a value renames that layer for every caller that uses the constant.
    ''' </summary>
    Public Const lay_Falda As String = "Falda"
    Public Const lay_Carichi As String = "Carichi"
    Public Const lay_Muri As String = "Muri"
    Public Const lay_Paratie As String = "Paratie"
    Public Const lay_Tiranti As String = "Tiranti"
    Public Const lay_Terre As String = "Terre"
    Public Const lay_Gradoni As String = "Gradoni"
    Public Const lay_Centri As String = "MagliaCentri"
    Public Const lay_Strisce As String = "Strisce"
    Public Const lay_Striscia As String = "Striscia"
    Public Const lay_Superfici As String = "Superfici"
    Public Const lay_Arco As String = "Arco"
    Public Const lay_Raggi As String = "Raggi"
    Public Const lay_Punti As String = "Punti"
    Public Const lay_SegTg As String = "SegmentoTg"
    Public Const lay_Limiti As String = "Limiti"
    Public Const lay_FS As String = "FS"
    Public Const lay_SuperficiFS As String = "SuperficiFS"
    Public Const lay_ScalaColori As String = "ScalaColori"
    Public Const lay_StrisciaEvidenziata As String = "StrisciaEvidenziata"
    Public Const lay_Centro As String = "Centro"
    Public Const lay_Vertici As String = "Vertici"
    Public Const lay_CoordVertici As String = "CoorVertici"
    Public Const lay_VerticiFalda As String = "VerticiFalda"
    Public Const lay_CoordFalda As String = "CoorFalda"
    Public Const lay_Temporaneo As String = "Temporaneo"
    Public Const lay_Temporaneo2 As String = "Temporaneo2"
    Public Const lay_Scala As String = "Scala"
    Public Const lay_Assi As String = "Assi"

#End Region
#Region "CadCreaLayer"
    ''' <summary>
    ''' Creates all thirty layers named by the constants above, in declaration order, and sets four
    ''' state flags on each one right after creating it. The first eight layers, from lay_Conci
    ''' through lay_Gradoni, are StatoModificabile and StatoSelezionabile. The rest are only
    ''' StatoLeggibile. Every layer is StatoLeggibile.
    ''' </summary>
    Public Sub CadCreaLayer(ByVal dis As ICadDisegno)
        ' The second argument to Crea is False for every layer. Each flag is assigned explicitly
        ' rather than left at whatever Crea sets.
        dis.Livelli.Crea(lay_Conci, False)
        dis.Livelli.StatoModificabile(lay_Conci) = True
        dis.Livelli.StatoIntrappolabile(lay_Conci) = True
        dis.Livelli.StatoSelezionabile(lay_Conci) = True
        dis.Livelli.StatoLeggibile(lay_Conci) = True

        dis.Livelli.Crea(lay_Falda, False)
        dis.Livelli.StatoModificabile(lay_Falda) = True
        dis.Livelli.StatoIntrappolabile(lay_Falda) = True
        dis.Livelli.StatoSelezionabile(lay_Falda) = True
        dis.Livelli.StatoLeggibile(lay_Falda) = True

        dis.Livelli.Crea(lay_Carichi, False)
        dis.Livelli.StatoModificabile(lay_Carichi) = True
        ' lay_Carichi is the only layer among the first eight with StatoIntrappolabile set to
        ' False. Its other three flags are True.
        dis.Livelli.StatoIntrappolabile(lay_Carichi) = False
        dis.Livelli.StatoSelezionabile(lay_Carichi) = True
        dis.Livelli.StatoLeggibile(lay_Carichi) = True

        dis.Livelli.Crea(lay_Muri, False)
        dis.Livelli.StatoModificabile(lay_Muri) = True
        dis.Livelli.StatoIntrappolabile(lay_Muri) = True
        dis.Livelli.StatoSelezionabile(lay_Muri) = True
        dis.Livelli.StatoLeggibile(lay_Muri) = True

        dis.Livelli.Crea(lay_Paratie, False)
        dis.Livelli.StatoModificabile(lay_Paratie) = True
        dis.Livelli.StatoIntrappolabile(lay_Paratie) = True
        dis.Livelli.StatoSelezionabile(lay_Paratie) = True
        dis.Livelli.StatoLeggibile(lay_Paratie) = True

        dis.Livelli.Crea(lay_Tiranti, False)
        dis.Livelli.StatoModificabile(lay_Tiranti) = True
        dis.Livelli.StatoIntrappolabile(lay_Tiranti) = True
        dis.Livelli.StatoSelezionabile(lay_Tiranti) = True
        dis.Livelli.StatoLeggibile(lay_Tiranti) = True

        dis.Livelli.Crea(lay_Terre, False)
        dis.Livelli.StatoModificabile(lay_Terre) = True
        dis.Livelli.StatoIntrappolabile(lay_Terre) = True
        dis.Livelli.StatoSelezionabile(lay_Terre) = True
        dis.Livelli.StatoLeggibile(lay_Terre) = True

        dis.Livelli.Crea(lay_Gradoni, False)
        dis.Livelli.StatoModificabile(lay_Gradoni) = True
        dis.Livelli.StatoIntrappolabile(lay_Gradoni) = True
        dis.Livelli.StatoSelezionabile(lay_Gradoni) = True
        dis.Livelli.StatoLeggibile(lay_Gradoni) = True

        ' From lay_Centri onward, every layer gets False for StatoModificabile,
        ' StatoIntrappolabile and StatoSelezionabile, and True for StatoLeggibile.
        dis.Livelli.Crea(lay_Centri, False)
        dis.Livelli.StatoModificabile(lay_Centri) = False
        dis.Livelli.StatoIntrappolabile(lay_Centri) = False
        dis.Livelli.StatoSelezionabile(lay_Centri) = False
        dis.Livelli.StatoLeggibile(lay_Centri) = True

        dis.Livelli.Crea(lay_Strisce, False)
        dis.Livelli.StatoModificabile(lay_Strisce) = False
        dis.Livelli.StatoIntrappolabile(lay_Strisce) = False
        dis.Livelli.StatoSelezionabile(lay_Strisce) = False
        dis.Livelli.StatoLeggibile(lay_Strisce) = True

        dis.Livelli.Crea(lay_Striscia, False)
        dis.Livelli.StatoModificabile(lay_Striscia) = False
        dis.Livelli.StatoIntrappolabile(lay_Striscia) = False
        dis.Livelli.StatoSelezionabile(lay_Striscia) = False
        dis.Livelli.StatoLeggibile(lay_Striscia) = True

        dis.Livelli.Crea(lay_Superfici, False)
        dis.Livelli.StatoModificabile(lay_Superfici) = False
        dis.Livelli.StatoIntrappolabile(lay_Superfici) = False
        dis.Livelli.StatoSelezionabile(lay_Superfici) = False
        dis.Livelli.StatoLeggibile(lay_Superfici) = True

        dis.Livelli.Crea(lay_Arco, False)
        dis.Livelli.StatoModificabile(lay_Arco) = False
        dis.Livelli.StatoIntrappolabile(lay_Arco) = False
        dis.Livelli.StatoSelezionabile(lay_Arco) = False
        dis.Livelli.StatoLeggibile(lay_Arco) = True

        dis.Livelli.Crea(lay_Raggi, False)
        dis.Livelli.StatoModificabile(lay_Raggi) = False
        dis.Livelli.StatoIntrappolabile(lay_Raggi) = False
        dis.Livelli.StatoSelezionabile(lay_Raggi) = False
        dis.Livelli.StatoLeggibile(lay_Raggi) = True

        dis.Livelli.Crea(lay_Punti, False)
        dis.Livelli.StatoModificabile(lay_Punti) = False
        dis.Livelli.StatoIntrappolabile(lay_Punti) = False
        dis.Livelli.StatoSelezionabile(lay_Punti) = False
        dis.Livelli.StatoLeggibile(lay_Punti) = True

        dis.Livelli.Crea(lay_SegTg, False)
        dis.Livelli.StatoModificabile(lay_SegTg) = False
        dis.Livelli.StatoIntrappolabile(lay_SegTg) = False
        dis.Livelli.StatoSelezionabile(lay_SegTg) = False
        dis.Livelli.StatoLeggibile(lay_SegTg) = True

        dis.Livelli.Crea(lay_Limiti, False)
        dis.Livelli.StatoModificabile(lay_Limiti) = False
        dis.Livelli.StatoIntrappolabile(lay_Limiti) = False
        dis.Livelli.StatoSelezionabile(lay_Limiti) = False
        dis.Livelli.StatoLeggibile(lay_Limiti) = True

        dis.Livelli.Crea(lay_FS, False)
        dis.Livelli.StatoModificabile(lay_FS) = False
        dis.Livelli.StatoIntrappolabile(lay_FS) = False
        dis.Livelli.StatoSelezionabile(lay_FS) = False
        dis.Livelli.StatoLeggibile(lay_FS) = True

        dis.Livelli.Crea(lay_SuperficiFS, False)
        dis.Livelli.StatoModificabile(lay_SuperficiFS) = False
        dis.Livelli.StatoIntrappolabile(lay_SuperficiFS) = False
        dis.Livelli.StatoSelezionabile(lay_SuperficiFS) = False
        dis.Livelli.StatoLeggibile(lay_SuperficiFS) = True

        dis.Livelli.Crea(lay_ScalaColori, False)
        dis.Livelli.StatoModificabile(lay_ScalaColori) = False
        dis.Livelli.StatoIntrappolabile(lay_ScalaColori) = False
        dis.Livelli.StatoSelezionabile(lay_ScalaColori) = False
        dis.Livelli.StatoLeggibile(lay_ScalaColori) = True

        dis.Livelli.Crea(lay_StrisciaEvidenziata, False)
        dis.Livelli.StatoModificabile(lay_StrisciaEvidenziata) = False
        dis.Livelli.StatoIntrappolabile(lay_StrisciaEvidenziata) = False
        dis.Livelli.StatoSelezionabile(lay_StrisciaEvidenziata) = False
        dis.Livelli.StatoLeggibile(lay_StrisciaEvidenziata) = True

        dis.Livelli.Crea(lay_Centro, False)
        dis.Livelli.StatoModificabile(lay_Centro) = False
        dis.Livelli.StatoIntrappolabile(lay_Centro) = False
        dis.Livelli.StatoSelezionabile(lay_Centro) = False
        dis.Livelli.StatoLeggibile(lay_Centro) = True

        dis.Livelli.Crea(lay_Vertici, False)
        dis.Livelli.StatoModificabile(lay_Vertici) = False
        dis.Livelli.StatoIntrappolabile(lay_Vertici) = False
        dis.Livelli.StatoSelezionabile(lay_Vertici) = False
        dis.Livelli.StatoLeggibile(lay_Vertici) = True

        dis.Livelli.Crea(lay_CoordVertici, False)
        dis.Livelli.StatoModificabile(lay_CoordVertici) = False
        dis.Livelli.StatoIntrappolabile(lay_CoordVertici) = False
        dis.Livelli.StatoSelezionabile(lay_CoordVertici) = False
        dis.Livelli.StatoLeggibile(lay_CoordVertici) = True

        dis.Livelli.Crea(lay_VerticiFalda, False)
        dis.Livelli.StatoModificabile(lay_VerticiFalda) = False
        dis.Livelli.StatoIntrappolabile(lay_VerticiFalda) = False
        dis.Livelli.StatoSelezionabile(lay_VerticiFalda) = False
        dis.Livelli.StatoLeggibile(lay_VerticiFalda) = True

        dis.Livelli.Crea(lay_CoordFalda, False)
        dis.Livelli.StatoModificabile(lay_CoordFalda) = False
        dis.Livelli.StatoIntrappolabile(lay_CoordFalda) = False
        dis.Livelli.StatoSelezionabile(lay_CoordFalda) = False
        dis.Livelli.StatoLeggibile(lay_CoordFalda) = True

        dis.Livelli.Crea(lay_Temporaneo, False)
        dis.Livelli.StatoModificabile(lay_Temporaneo) = False
        dis.Livelli.StatoIntrappolabile(lay_Temporaneo) = False
        dis.Livelli.StatoSelezionabile(lay_Temporaneo) = False
        dis.Livelli.StatoLeggibile(lay_Temporaneo) = True

        dis.Livelli.Crea(lay_Temporaneo2, False)
        dis.Livelli.StatoModificabile(lay_Temporaneo2) = False
        dis.Livelli.StatoIntrappolabile(lay_Temporaneo2) = False
        dis.Livelli.StatoSelezionabile(lay_Temporaneo2) = False
        dis.Livelli.StatoLeggibile(lay_Temporaneo2) = True

        dis.Livelli.Crea(lay_Scala, False)
        dis.Livelli.StatoModificabile(lay_Scala) = False
        dis.Livelli.StatoIntrappolabile(lay_Scala) = False
        dis.Livelli.StatoSelezionabile(lay_Scala) = False
        dis.Livelli.StatoLeggibile(lay_Scala) = True

        dis.Livelli.Crea(lay_Assi, False)
        dis.Livelli.StatoModificabile(lay_Assi) = False
        dis.Livelli.StatoIntrappolabile(lay_Assi) = False
        dis.Livelli.StatoSelezionabile(lay_Assi) = False
        dis.Livelli.StatoLeggibile(lay_Assi) = True


    End Sub

#End Region
#Region "Disegna oggetti"
#Region "DisegnaTipoMuro"
    ''' <summary>
    ''' Draws one wall section as a closed eight-vertex outline with its base at (x0, y0), then adds
    ''' dimensions. The base and the stem height are always dimensioned. The three step and height
    ''' dimensions are added only when their parameter is positive.
    ''' </summary>
    Public Sub DisegnaTipoMuro(ByVal ind As Integer, ByVal x0 As Double, ByVal y0 As Double, ByVal dis As ICadDisegno)
        Dim p0 As G2dPunto
        Dim p1 As G2dPunto
        Dim p2 As G2dPunto
        Dim p3 As G2dPunto
        Dim p4 As G2dPunto
        Dim p5 As G2dPunto
        Dim p6 As G2dPunto
        Dim p7 As G2dPunto
        Dim poly As G2dPoligono
        Dim sr As CadStileRetino

        Dim allQ As G2d.Allineamento
        Dim dist As Double

        ' Worked example with gp_murbas=2, gp_suoalt=0.5, gp_suoval=0.3, gp_muralt=3, gp_murval=5,
        ' gp_suomon=0.4, gp_murmon=0 and origin (0,0). The points are p1=(2,0), p2=(2,0.5),
        ' p3=(1.7,0.5), p4≈(1.438,3.5), p5=(0.4,3.5), p6=(0.4,0.5), p7=(0,0.5).
        p0 = New G2dPunto(x0, y0)
        p1 = New G2dPunto(x0 + gp_murbas(ind), y0)
        p2 = New G2dPunto(p1.x, p1.y + gp_suoalt(ind))
        p3 = New G2dPunto(p2.x - gp_suoval(ind), p2.y)
        ' gp_murval is in degrees, converted to radians here. For a positive angle, p4 moves left
        ' of p3 by gp_muralt·tan(angle), so the right face leans inward: 3·tan 5° ≈ 0.262.
        p4 = New G2dPunto(p3.x - gp_muralt(ind) * Math.Tan(gp_murval(ind) * Math.PI / 180), p3.y + gp_muralt(ind))
        ' gp_murmon works the same way as gp_murval, but it shifts p5 rightward from x0+gp_suomon.
        ' For positive angles both stem faces lean toward each other, and the top width is p4.x −
        ' p5.x.
        p5 = New G2dPunto(p0.x + gp_suomon(ind) + gp_muralt(ind) * Math.Tan(gp_murmon(ind) * Math.PI / 180), p4.y)
        p6 = New G2dPunto(p0.x + gp_suomon(ind), p0.y + gp_suoalt(ind))
        p7 = New G2dPunto(p0.x, p6.y)

        ' The hatch style is added and configured before the outline polygon is added. The stroke
        ' and dimension styles are likewise added before the elements that follow them.
        sr = dis.Stili.AggiungiStileRetino(True)
        sr.UsaRiempimento = True
        sr.Riempimento.Tipo = CadDatiTinta.TipoRetino.Singolo
        sr.Riempimento.Piastrella = NomeImmagine.modello03
        sr.Riempimento.PiastrellaScala = 0.1


        Dim sq As CadStileQuota

        Dim st As CadStileTratto = dis.Stili.AggiungiStileTratto(0.8F, True)
        ' The vertices run counterclockwise. They go along the base, up the right step, up the
        ' right stem face, back across the top, down the left face, out along the left step and
        ' down to p0. Reordering them would make the outline cross itself.
        poly = New G2dPoligono(8)
        poly.Vertice(0) = p0
        poly.Vertice(1) = p1
        poly.Vertice(2) = p2
        poly.Vertice(3) = p3
        poly.Vertice(4) = p4
        poly.Vertice(5) = p5
        poly.Vertice(6) = p6
        poly.Vertice(7) = p7
        ' gp_murcol(ind) is passed as the polygon colour.
        dis.AggiungiPoligono(poly, "", gp_murcol(ind))


        sq = dis.Stili.AggiungiStileQuota(3.0F, "Arial", True)
        sq.StilePuntaFreccia = TipoPuntaFreccia.LineInclined
        allQ = New G2d.Allineamento(AllinOriz.Centro, AllinVert.Alto)
        ' Each length is the square root of DistanzaPuntoPunto2 between the two points. It is
        ' multiplied by 100 and formatted with one decimal under the current culture. A base of 2
        ' gives "200.0", or "200,0" under an Italian culture.
        dist = Math.Sqrt(G2d.DistanzaPuntoPunto2(p0, p1))
        ' The base dimension sits below p1 at a quarter of gp_murbas; with gp_murbas=2 that is 0.5
        ' down. Its text is aligned Centro/Alto.
        dis.AggiungiQuota(p0, p1, p1.Traslato(0, -gp_murbas(ind) / 4), TipoQuota.Lineare, String.Format("{0:n1}", dist * 100), allQ, "", Color.Black)
        ' The step dimensions are placed above the step at gp_murbas/4. The test skips a
        ' zero-length segment, and also any negative value.
        If gp_suoval(ind) > 0 Then
            dist = Math.Sqrt(G2d.DistanzaPuntoPunto2(p3, p2))
            dis.AggiungiQuota(p3, p2, p3.Traslato(0, gp_murbas(ind) / 4), TipoQuota.Lineare, String.Format("{0:n1}", dist * 100), allQ, "", Color.Black)
        End If
        If gp_suomon(ind) > 0 Then
            dist = Math.Sqrt(G2d.DistanzaPuntoPunto2(p7, p6))
            dis.AggiungiQuota(p7, p6, p7.Traslato(0, gp_murbas(ind) / 4), TipoQuota.Lineare, String.Format("{0:n1}", dist * 100), allQ, "", Color.Black)
        End If
        ' The vertical-side dimensions switch to Centro/Basso text alignment and are offset to the
        ' right of p1 instead of below it.
        allQ = New G2d.Allineamento(AllinOriz.Centro, AllinVert.Basso)
        If gp_suoalt(ind) > 0 Then
            dist = Math.Sqrt(G2d.DistanzaPuntoPunto2(p1, p2))
            dis.AggiungiQuota(p1, p2, p1.Traslato(gp_murbas(ind) / 4, 0), TipoQuota.Lineare, String.Format("{0:n1}", dist * 100), allQ, "", Color.Black)
        End If
        ' The stem dimension is TipoQuota.Metrica, and its label is gp_muralt·100, not the
        ' measured p3–p4 length. With gp_muralt=3 and gp_murval=5 the sloped segment is about
        ' 3.011, but the label reads "300.0". The dist computed just above is not used in this
        ' call.
        dist = Math.Sqrt(G2d.DistanzaPuntoPunto2(p3, p4))
        dis.AggiungiQuota(p3, p4, p1.Traslato(gp_murbas(ind) / 4, 0), TipoQuota.Metrica, String.Format("{0:n1}", gp_muralt(ind) * 100), allQ, "", Color.Black)


    End Sub

#End Region

#Region "DisegnaTipoPalificata"
    ''' <summary>
    ''' Draws one pile as an axis-aligned rectangle, gp_paldia wide and gp_pallun tall, from (x0,
    ''' y0). It then adds a width dimension and a length dimension, each using the overload without
    ''' explicit text.
    ''' </summary>
    Public Sub DisegnaTipoPalificata(ByVal ind As Integer, ByVal x0 As Double, ByVal y0 As Double, ByVal dis As ICadDisegno)
        Dim p0 As G2dPunto
        Dim p1 As G2dPunto
        Dim p2 As G2dPunto
        Dim p3 As G2dPunto
        Dim poly As G2dPoligono

        Dim allQ As G2d.Allineamento

        ' The vertices run p0 → p1 (bottom right) → p2 (top right) → p3 (top left). p3.x equals x0
        ' because p1.x − gp_paldia undoes the earlier offset.
        p0 = New G2dPunto(x0, y0)
        p1 = New G2dPunto(x0 + gp_paldia(ind), y0)
        p2 = New G2dPunto(p1.x, y0 + gp_pallun(ind))
        p3 = New G2dPunto(p1.x - gp_paldia(ind), p2.y)

        Dim sr As CadStileRetino = dis.Stili.AggiungiStileRetino(True)
        sr.UsaRiempimento = True
        sr.Riempimento.Tipo = CadDatiTinta.TipoRetino.Singolo
        sr.Riempimento.Piastrella = NomeImmagine.modello12
        sr.Riempimento.PiastrellaScala = 0.1
        Dim sq As CadStileQuota
        Dim st As CadStileTratto = dis.Stili.AggiungiStileTratto(0.5F, True)
        ' The four-vertex polygon is filled with colour gp_palcol(ind). The modello12 hatch style
        ' with 0.1 tile scale is added before it.
        poly = New G2dPoligono(4)
        poly.Vertice(0) = p0
        poly.Vertice(1) = p1
        poly.Vertice(2) = p2
        poly.Vertice(3) = p3
        dis.AggiungiPoligono(poly, "", gp_palcol(ind))
        sq = dis.Stili.AggiungiStileQuota(3.0F, "Arial", True)
        sq.StilePuntaFreccia = TipoPuntaFreccia.LineInclined

        allQ = New G2d.Allineamento(AllinOriz.Centro, AllinVert.Alto)
        ' Both dimensions are offset by twice the diameter. With gp_paldia=0.6, the width
        ' dimension sits 1.2 below p1 and the length dimension sits 1.2 to its right.
        dis.AggiungiQuota(p0, p1, p1.Traslato(0, -2 * gp_paldia(ind)), TipoQuota.Lineare, allQ, "", Color.Black)
        allQ = New G2d.Allineamento(AllinOriz.Centro, AllinVert.Basso)
        dis.AggiungiQuota(p1, p2, p1.Traslato(2 * gp_paldia(ind), 0), TipoQuota.Lineare, allQ, "", Color.Black)

    End Sub

#End Region

#Region "DisegnaTipoTirante"
    ''' <summary>
    ''' Draws one tie rod rotated by gp_tirinc degrees. It has a head plate and a tendon drawn as
    ''' one ten-vertex polygon, a bulb outline around the bonded part, and two grey strips beside
    ''' the free length. The bulb outline leaves the tendon's bonded segment open. The free-length,
    ''' bonded-length and tendon-thickness dimensions are added last.
    ''' </summary>
    Public Sub DisegnaTipoTirante(ByVal ind As Integer, ByVal x0 As Double, ByVal y0 As Double, ByVal dis As ICadDisegno)
        Dim xo As Double
        Dim tira, spess As Double
        Dim p0 As G2dPunto
        Dim p1 As G2dPunto
        Dim p2 As G2dPunto
        Dim p3 As G2dPunto
        Dim p4 As G2dPunto
        Dim p5 As G2dPunto
        Dim p6 As G2dPunto
        Dim p7 As G2dPunto
        Dim p8 As G2dPunto
        Dim p9 As G2dPunto
        Dim p10 As G2dPunto
        Dim p11 As G2dPunto
        Dim p12 As G2dPunto
        Dim p13 As G2dPunto
        Dim p14 As G2dPunto
        Dim p15 As G2dPunto
        Dim poly As G2dPoligono

        Dim sr As CadStileRetino

        Dim allQ As G2d.Allineamento
        Dim dist As Double

        ' All points use two unit vectors from xo: the axis a=(cos xo, −sin xo) and the normal
        ' n=(sin xo, cos xo). With gp_tirinc=0, xo=π, so a=(−1,0) points left and n=(0,−1) points
        ' down. A positive inclination tilts the axis downward.
        xo = (180 - gp_tirinc(ind)) * Math.PI / 180
        p0 = New G2dPunto(x0, y0)
        ' Let r=√(gp_tirare/π), so 2r is the diameter of a circle whose area is gp_tirare. p1 lies
        ' 6r from p0 along n, which is the full plate height. With gp_tirare=0.01π, r=0.1 and the
        ' plate is 0.6 by 0.2.
        p1 = New G2dPunto(x0 + 6 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Sin(xo), y0 + 6 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Cos(xo))
        ' p2 moves 2r along the axis, giving the plate its thickness. p3 then steps back 4r from
        ' p0 along n, so the tendon starts at the plate's mid-height band from 2r to 4r.
        p2 = New G2dPunto(p1.x + 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Cos(xo), p1.y - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Sin(xo))
        p3 = New G2dPunto(p2.x - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Sin(xo), p2.y - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Cos(xo))
        ' p4 and p5 follow the +n edge of the tendon: p3→p4 spans gp_tirlib and p4→p5 spans
        ' gp_tirsig. p9, p6 and p12 are the matching points 2r away on the −n edge.
        p4 = New G2dPunto(p3.x + gp_tirlib(ind) * Math.Cos(xo), p3.y - gp_tirlib(ind) * Math.Sin(xo))
        p5 = New G2dPunto(p4.x + gp_tirsig(ind) * Math.Cos(xo), p4.y - gp_tirsig(ind) * Math.Sin(xo))
        p9 = New G2dPunto(p4.x - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Sin(xo), p4.y - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Cos(xo))
        p6 = New G2dPunto(p5.x - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Sin(xo), p5.y - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Cos(xo))
        ' p13 = p0 + 2r·a closes the plate on its far side. Together, p0, p1, p2, p3, p12 and p13
        ' form the plate outline around the tendon root.
        p12 = New G2dPunto(p3.x - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Sin(xo), p3.y - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Cos(xo))
        p13 = New G2dPunto(p12.x - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Sin(xo), p12.y - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI) * Math.Cos(xo))
        ' spess is half of tirdia minus the 2r tendon. With tirdia = 0.4 and tirare = 0.01*PI,
        ' spess = (0.4 − 0.2) / 2 = 0.1.
        spess = (gp_tirdia(ind) - 2 * Math.Sqrt(gp_tirare(ind) / Math.PI)) / 2
        tira = spess + gp_tirsig(ind)
        ' p7 and p11 lie spess outside each tendon edge at p4, so the bulb is gp_tirdia wide and
        ' centred on the tendon. With the example above, the bulb runs 0.1 beyond each edge.
        p7 = New G2dPunto(p4.x + spess * Math.Sin(xo), p4.y + spess * Math.Cos(xo))
        ' tira adds spess to gp_tirsig, so the bulb ends spess past p5. With gp_tirsig=3 and
        ' spess=0.1, the bulb is 3.1 long.
        p8 = New G2dPunto(p7.x + tira * Math.Cos(xo), p7.y - tira * Math.Sin(xo))
        ' p10 and p11 are the bulb's far corners, a full gp_tirdia across from p8 and p7 along −n.
        p10 = New G2dPunto(p8.x - gp_tirdia(ind) * Math.Sin(xo), p8.y - gp_tirdia(ind) * Math.Cos(xo))
        p11 = New G2dPunto(p7.x - gp_tirdia(ind) * Math.Sin(xo), p7.y - gp_tirdia(ind) * Math.Cos(xo))
        ' p14 and p15 offset p3 and p12 outward by spess. The two grey strips along the free
        ' length therefore match the bulb's width.
        p14 = New G2dPunto(p3.x + spess * Math.Sin(xo), p3.y + spess * Math.Cos(xo))
        p15 = New G2dPunto(p12.x - spess * Math.Sin(xo), p12.y - spess * Math.Cos(xo))

        Dim st As CadStileTratto

        sr = dis.Stili.AggiungiStileRetino(True)
        sr.UsaRiempimento = True
        sr.Riempimento.Tipo = CadDatiTinta.TipoRetino.Singolo
        sr.Riempimento.Piastrella = NomeImmagine.modello33
        sr.Riempimento.PiastrellaScala = 0.05
        Dim sq As CadStileQuota

        ' The grey strips use a dashed stroke with the pattern {0.5, 0.2, 0.3, 0.2} and a
        ' modello33 fill at 0.05 scale. The same setup is repeated before the second strip.
        st = dis.Stili.AggiungiStileTratto(0.2F, True)
        st.Tratto.Tratteggio = {0.5, 0.2, 0.3, 0.2}

        ' This strip lies on the +n side of the free length, running p3, p14, p7, p4.
        poly = New G2dPoligono(4)
        poly.Vertice(0) = p3
        poly.Vertice(1) = p14
        poly.Vertice(2) = p7
        poly.Vertice(3) = p4
        dis.AggiungiPoligono(poly, "", Color.Gray)

        sr = dis.Stili.AggiungiStileRetino(True)
        sr.UsaRiempimento = True
        sr.Riempimento.Tipo = CadDatiTinta.TipoRetino.Singolo
        sr.Riempimento.Piastrella = NomeImmagine.modello33
        sr.Riempimento.PiastrellaScala = 0.05
        st = dis.Stili.AggiungiStileTratto(0.2F, True)
        st.Tratto.Tratteggio = {0.5, 0.2, 0.3, 0.2}
        ' This strip lies on the −n side of the free length, from p12 to p15.
        poly = New G2dPoligono(4)
        poly.Vertice(0) = p12
        poly.Vertice(1) = p9
        poly.Vertice(2) = p11
        poly.Vertice(3) = p15
        dis.AggiungiPoligono(poly, "", Color.Gray)

        sr = dis.Stili.AggiungiStileRetino(True)
        sr.UsaRiempimento = True
        sr.Riempimento.Tipo = CadDatiTinta.TipoRetino.Singolo
        sr.Riempimento.Piastrella = NomeImmagine.modello36
        st = dis.Stili.AggiungiStileTratto(0.3F, True)
        sr.Riempimento.PiastrellaScala = 0.05

        ' The bulb outline runs out from p4 to the bulb edge, around the bulb to p9, then back
        ' along the tendon's bonded segment (p9, p6, p5). The tendon area inside the bulb is
        ' therefore left out of this black polygon.
        poly = New G2dPoligono(8)
        poly.Vertice(0) = p4
        poly.Vertice(1) = p7
        poly.Vertice(2) = p8
        poly.Vertice(3) = p10
        poly.Vertice(4) = p11
        poly.Vertice(5) = p9
        poly.Vertice(6) = p6
        poly.Vertice(7) = p5
        dis.AggiungiPoligono(poly, "", Color.Black)

        sr = dis.Stili.AggiungiStileRetino(True)
        sr.UsaRiempimento = True
        sr.Riempimento.Tipo = CadDatiTinta.TipoRetino.Singolo
        sr.Riempimento.Piastrella = NomeImmagine.modello14
        sr.Riempimento.PiastrellaScala = 0.005
        st = dis.Stili.AggiungiStileTratto(0.3F, True)
        ' The ten-vertex polygon traces the plate and the whole tendon in one closed loop, from p0
        ' round to p13. It is added after the strips and the bulb, and is coloured gp_tircol(ind).
        poly = New G2dPoligono(10)
        poly.Vertice(0) = p0
        poly.Vertice(1) = p1
        poly.Vertice(2) = p2
        poly.Vertice(3) = p3
        poly.Vertice(4) = p4
        poly.Vertice(5) = p5
        poly.Vertice(6) = p6
        poly.Vertice(7) = p9
        poly.Vertice(8) = p12
        poly.Vertice(9) = p13
        dis.AggiungiPoligono(poly, "", gp_tircol(ind))
        sq = dis.Stili.AggiungiStileQuota(3.0F, "Arial", True)
        sq.StilePuntaFreccia = TipoPuntaFreccia.LineInclined

        allQ = New G2d.Allineamento(AllinOriz.Centro, AllinVert.Basso)

        ' The free-length dimension is offset by gp_tirdia along n from p3, parallel to the
        ' tendon. Its label is 100 times the p3–p4 length, which equals gp_tirlib.
        dist = Math.Sqrt(G2d.DistanzaPuntoPunto2(p3, p4))
        dis.AggiungiQuota(p3, p4, p3.Traslato(gp_tirdia(ind) * Math.Sin(xo), gp_tirdia(ind) * Math.Cos(xo)), TipoQuota.Lineare, String.Format("{0:n1}", dist * 100), allQ, "", Color.Black)

        dist = Math.Sqrt(G2d.DistanzaPuntoPunto2(p4, p5))
        dis.AggiungiQuota(p4, p5, p4.Traslato(gp_tirdia(ind) * Math.Sin(xo), gp_tirdia(ind) * Math.Cos(xo)), TipoQuota.Lineare, String.Format("{0:n1}", dist * 100), allQ, "", Color.Black)

        allQ = New G2d.Allineamento(AllinOriz.Centro, AllinVert.Basso)

        ' The p5–p6 segment measures the tendon thickness 2r. With r=0.1 the label reads "20.0".
        dist = Math.Sqrt(G2d.DistanzaPuntoPunto2(p5, p6))
        ' This dimension is anchored at p6. Its offset uses gp_tirdia·sin xo in x but twice
        ' gp_tirdia·cos xo in y, so it sits farther off in y than the other two dimensions.
        dis.AggiungiQuota(p5, p6, p6.Traslato(gp_tirdia(ind) * Math.Sin(xo), 2 * gp_tirdia(ind) * Math.Cos(xo)), TipoQuota.Lineare, String.Format("{0:n1}", dist * 100), allQ, "", Color.Black)

    End Sub

#End Region

#End Region


#End Region

End Module
