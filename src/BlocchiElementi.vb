' Draws two-dimensional CAD blocks, one class per element kind, and exposes control points for
' each block. Each block stores only an integer index m_ind into module-level gp_* arrays. In
' BlcDisegna a block reads its base point straight from position arrays indexed by m_ind, then
' follows a second index (gp_punmur, gp_puntir, gp_punter, gp_pungra, gp_punrin, gp_punpal) into
' per-kind arrays of lengths, angles in degrees and colors. From these it builds polygons and
' hands them to the ICadBlocco. PcNum and PcVal recompute the handles from the same arrays on
' every call, so nothing is cached. Clones reuse the index, so they share that data.
Imports System.Drawing
Imports System.Math
Imports OmniaIS
Imports OmniaIS.Cad
Imports OmniaIS.G2d

#Region "Blocchi per stampa e visualizzazione"
''' <summary>
''' Draws the outline built by CreaPoligonoDelloStrato for entry m_ind. Its vertices, stored in
''' gp_xistra/gp_yistra, are exposed as control points, and this is the only block in the file that
''' writes control points back.
''' </summary>
Public Class BloccoStrato
    Inherits CadElementoBloc
    ''' <summary>
    ''' Column index into the two-dimensional gp_xistra/gp_yistra arrays and the index into
    ''' gp_punstr and gp_terstr.
    ''' </summary>
    Dim m_ind As Integer

    ''' <summary>
    ''' sttr and stre become the default styles for the Tr and Tx style kinds. Clone reads them back
    ''' from BlcStilePredefinito, so a copy gets whichever styles are current, not the ones first
    ''' passed in.
    ''' </summary>
    Public Sub New(ind As Integer, sttr As Integer, stre As Integer)
        m_ind = ind
        BlcStilePredefinito(CadStile.TipologiaStile.Tr) = sttr
        BlcStilePredefinito(CadStile.TipologiaStile.Tx) = stre
    End Sub
    Public Overrides Property Colore() As System.Drawing.Color
        Get
        End Get
        Set(value As System.Drawing.Color)
        End Set
    End Property
    Public Overrides ReadOnly Property InfoStringa As String
        Get
            ' For index 3 this yields |tipo=strato|indice=3|. Every block in the file uses the
            ' same pipe-delimited key=value layout with its own tipo.
            Return String.Format("|tipo={0}|indice={1}|", "strato", m_ind)
        End Get
    End Property
    Public Overrides Property Allineamento() As OmniaIS.G2d.Allineamento
        Get
        End Get
        Set(value As OmniaIS.G2d.Allineamento)
        End Set
    End Property
    Protected Overrides Sub BlcDisegna(dis As OmniaIS.ICadBlocco)
        Dim orpol As G2dPoligono
        orpol = CreaPoligonoDelloStrato(m_ind)

        ' The color is found in two steps: gp_terstr maps the entry to another index, and
        ' gp_colore holds the color at that index.
        dis.AggiungiPoligono(orpol, "", gp_colore(gp_terstr(m_ind)))
    End Sub
    Public Overrides ReadOnly Property PtRotAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PtRot As G2dPunto
        Get
        End Get
    End Property
    Public Overrides ReadOnly Property PtTraAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PtTra As G2dPunto
        Get
        End Get
    End Property
    Public Overrides ReadOnly Property PcNum As Integer
        Get
            ' The handle count comes from the data, not a constant. PcVal and PcImposta use i
            ' directly as the first array index, so i must lie inside gp_xistra's first dimension.
            Return gp_punstr(m_ind)
        End Get
    End Property
    Default Public Overrides ReadOnly Property PcVal(i As Integer) As G2dPunto
        Get
            Dim res As New G2dPunto(gp_xistra(i, m_ind), gp_yistra(i, m_ind))

            Return res
        End Get
    End Property
    ''' <summary>
    ''' Writes the point straight into the shared arrays and returns True for every call, without
    ''' reading pdef. PcVal on this block, and on any clone holding the same m_ind, returns the new
    ''' vertex at once.
    ''' </summary>
    Public Overrides Function PcImposta(i As Integer, pc As G2dPunto, pdef As Boolean) As Boolean
        gp_xistra(i, m_ind) = pc.x
        gp_yistra(i, m_ind) = pc.y

        Return True
    End Function

    Public Overrides Sub Esporta(sc As OmniaIS.ICadDxfDisegno, opz As OpzEsportaDxf, tr_rf As G2dTrasf, ist As CadInsStili)
        MyBase.Esporta(sc, opz, tr_rf, ist)
    End Sub

    ''' <summary>
    ''' The copy keeps m_ind, so it reads and writes the same array entries as the original and owns
    ''' no vertices of its own.
    ''' </summary>
    Public Overrides Function Clone() As CadElemento
        Return New BloccoStrato(m_ind, BlcStilePredefinito(CadStile.TipologiaStile.Tr), BlcStilePredefinito(CadStile.TipologiaStile.Tx))
    End Function
End Class

''' <summary>
''' Draws an eight-vertex profile for entry m_ind. It is a lower rectangle gp_murbas wide and
''' gp_suoalt high, topped by a raised part gp_muralt high whose two side faces are tilted by
''' gp_murval and gp_murmon degrees.
''' </summary>
Public Class BloccoMuro
    Inherits CadElementoBloc
    ''' <summary>
    ''' Index into gp_xmur, gp_ymur and gp_punmur. The dimension and color arrays are reached only
    ''' through gp_punmur(m_ind).
    ''' </summary>
    Dim m_ind As Integer

    Public Sub New(ind As Integer)
        m_ind = ind
    End Sub
    Public Overrides Property Colore() As System.Drawing.Color
        Get
        End Get
        Set(value As System.Drawing.Color)
        End Set
    End Property
    Public Overrides ReadOnly Property InfoStringa As String
        Get
            Return String.Format("|tipo={0}|indice={1}|", "muro", m_ind)
        End Get
    End Property
    Public Overrides Property Allineamento() As OmniaIS.G2d.Allineamento
        Get
        End Get
        Set(value As OmniaIS.G2d.Allineamento)
        End Set
    End Property
    Protected Overrides Sub BlcDisegna(dis As OmniaIS.ICadBlocco)
        Dim xs, ys As Double
        Dim i As Integer

        xs = gp_xmur(m_ind)
        ys = gp_ymur(m_ind)
        i = gp_punmur(m_ind)

        ' With base (0,0), suoalt 1, suoval 0.5, muralt 3, both angles 0, murbas 3 and suomon 0.5,
        ' the points are p1 (0,0), p2 (0,1), p3 (-0.5,1), p4 (-0.5,4), p5 (-2.5,4), p6 (-2.5,1),
        ' p7 (-3,1) and p8 (-3,0).
        Dim p1 As New G2dPunto(xs, ys)
        Dim p2 As New G2dPunto(xs, ys + gp_suoalt(i))
        Dim p3 As New G2dPunto(xs - gp_suoval(i), p2.y)
        ' Angles are in degrees. A positive gp_murval moves the upper right corner left by
        ' muralt·Tan, so 45° with muralt 3 shifts it by 3.
        Dim p4 As New G2dPunto(p3.x - gp_muralt(i) * Tan(gp_murval(i) * PI / 180), p3.y + gp_muralt(i))
        ' A positive gp_murmon moves the upper left corner right, so with both angles positive the
        ' raised part narrows toward its top.
        Dim p5 As New G2dPunto(xs - gp_murbas(i) + gp_suomon(i) + gp_muralt(i) * Tan(gp_murmon(i) * PI / 180), p4.y)
        Dim p6 As New G2dPunto(xs - gp_murbas(i) + gp_suomon(i), p2.y)
        Dim p7 As New G2dPunto(xs - gp_murbas(i), p2.y)
        Dim p8 As New G2dPunto(p7.x, p1.y)

        ' The vertex order traces the outline counterclockwise, starting at the bottom right
        ' corner p1.
        Dim orpol As New G2dPoligono(8)
        orpol.Vertice(0) = p1
        orpol.Vertice(1) = p2
        orpol.Vertice(2) = p3
        orpol.Vertice(3) = p4
        orpol.Vertice(4) = p5
        orpol.Vertice(5) = p6
        orpol.Vertice(6) = p7
        orpol.Vertice(7) = p8

        dis.AggiungiPoligono(orpol, "", gp_murcol(i))
    End Sub
    Public Overrides ReadOnly Property PtRotAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PtTraAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PcNum As Integer
        Get
            Return 6
        End Get
    End Property
    ''' <summary>
    ''' There are six handles. Indices 1 to 4 are p2 to p5 and index 5 is the bottom left corner p8.
    ''' Index 0, and any other value, falls through to p1. The inner corners p6 and p7 are not
    ''' exposed.
    ''' </summary>
    Default Public Overrides ReadOnly Property PcVal(i As Integer) As G2dPunto
        Get
            If i = 1 Then
                ' Each branch repeats the matching vertex formula from BlcDisegna inline, so a
                ' change to the drawing must be copied here or the handles leave the outline.
                Return New G2dPunto(gp_xmur(m_ind), gp_ymur(m_ind) + gp_suoalt(gp_punmur(m_ind)))
            ElseIf i = 2 Then
                Return New G2dPunto(gp_xmur(m_ind) - gp_suoval(gp_punmur(m_ind)), gp_ymur(m_ind) + gp_suoalt(gp_punmur(m_ind)))
            ElseIf i = 3 Then
                Return New G2dPunto(gp_xmur(m_ind) - gp_suoval(gp_punmur(m_ind)) - gp_muralt(gp_punmur(m_ind)) * Tan(gp_murval(gp_punmur(m_ind)) * PI / 180), gp_ymur(m_ind) + gp_suoalt(gp_punmur(m_ind)) + gp_muralt(gp_punmur(m_ind)))
            ElseIf i = 4 Then
                Return New G2dPunto(gp_xmur(m_ind) - gp_murbas(gp_punmur(m_ind)) + gp_suomon(gp_punmur(m_ind)) + gp_muralt(gp_punmur(m_ind)) * Tan(gp_murmon(gp_punmur(m_ind)) * PI / 180), gp_ymur(m_ind) + gp_suoalt(gp_punmur(m_ind)) + gp_muralt(gp_punmur(m_ind)))
            ElseIf i = 5 Then
                Return New G2dPunto(gp_xmur(m_ind) - gp_murbas(gp_punmur(m_ind)), gp_ymur(m_ind))
            End If

            Return New G2dPunto(gp_xmur(m_ind), gp_ymur(m_ind))
        End Get
    End Property
    Public Overrides Function Clone() As CadElemento
        ' The clone holds the same index and therefore draws the same shared entries.
        Return New BloccoMuro(m_ind)
    End Function
End Class

''' <summary>
''' Draws an inclined rod for entry m_ind. Its parts are a head plate 6r across and 2r deep at the
''' base point, a shaft 2r wide running gp_tirlib and then gp_tirsig along the inclination, and a
''' gp_tirdia-wide end part, where r = Sqrt(gp_tirare/PI).
''' </summary>
Public Class BloccoTirante
    Inherits CadElementoBloc
    ''' <summary>
    ''' Index into gp_xtir, gp_ytir and gp_puntir. The sizes and color come from the row given by
    ''' gp_puntir(m_ind).
    ''' </summary>
    Dim m_ind As Integer

    Public Sub New(ind As Integer)
        m_ind = ind
    End Sub

    Public Overrides Property Colore() As System.Drawing.Color
        Get
        End Get
        Set(value As System.Drawing.Color)
        End Set
    End Property
    Public Overrides ReadOnly Property InfoStringa As String
        Get
            Return String.Format("|tipo={0}|indice={1}|", "tirante", m_ind)
        End Get
    End Property
    Public Overrides Property Allineamento() As OmniaIS.G2d.Allineamento
        Get
        End Get
        Set(value As OmniaIS.G2d.Allineamento)
        End Set
    End Property
    Protected Overrides Sub BlcDisegna(dis As OmniaIS.ICadBlocco)
        Dim xs, ys As Double
        Dim p1, p2, pa1, pa2, pa3, pa4, pa5, pa6, pa7, pe6, pe7, pr1, pr2, pr3, pr4, pr5, pr6 As G2dPunto
        Dim inc, dec1, dec2 As Double

        Dim i As Integer
        Dim orpol As G2dPoligono

        xs = gp_xtir(m_ind)
        ys = gp_ytir(m_ind)
        i = gp_puntir(m_ind)
        ' With inc = (180 − tirinc)°, the shaft direction is (Cos(inc), −Sin(inc)) and its normal
        ' is (Sin(inc), Cos(inc)). For tirinc 0 these are (−1,0) and (0,−1). For tirinc 20 the
        ' direction is about (−0.94,−0.34), pointing toward −x and down.
        inc = (180 - gp_tirinc(i)) * PI / 180

        ' Worked case: p1 (0,0), tirinc 0, tirare 0.01·PI so r = 0.1, tirlib 5 and tirsig 3. This
        ' gives p2 (0,−0.3), pe7 (0,0.3), pa7 (−0.2,−0.3), pa6 (−0.2,−0.1), pa1 (−0.2,0.1), pa4
        ' (−5.2,−0.1) and pa5 (−8.2,−0.1).
        p1 = New G2dPunto(xs, ys)
        ' Sqrt(tirare/PI) is the radius r of a circle of area gp_tirare. p2 and pe7 are the plate
        ' ends at +3r and −3r along the normal, so p1 sits in the middle of the plate's back edge.
        p2 = New G2dPunto(xs + 3 * Sqrt(gp_tirare(i) / PI) * Sin(inc), ys + 3 * Sqrt(gp_tirare(i) / PI) * Cos(inc))
        ' pa7 and pa2 lie 2r along the shaft from p2 and pe7, which sets the plate depth. pa6 and
        ' pa1 are then pulled 2r back toward the axis, to +r and −r, where the shaft edges start.
        pa7 = New G2dPunto(p2.x + 2 * Sqrt(gp_tirare(i) / PI) * Cos(inc), p2.y - 2 * Sqrt(gp_tirare(i) / PI) * Sin(inc))
        pa6 = New G2dPunto(pa7.x - 2 * Sqrt(gp_tirare(i) / PI) * Sin(inc), pa7.y - 2 * Sqrt(gp_tirare(i) / PI) * Cos(inc))
        ' pa4 ends gp_tirlib along the +r edge and pa5 extends it by gp_tirsig. pa3 and pe6 are
        ' the matching points 2r across, on the −r edge.
        pa4 = New G2dPunto(pa6.x + gp_tirlib(i) * Cos(inc), pa6.y - gp_tirlib(i) * Sin(inc))
        pa5 = New G2dPunto(pa4.x + gp_tirsig(i) * Cos(inc), pa4.y - gp_tirsig(i) * Sin(inc))
        pe6 = New G2dPunto(pa5.x - 2 * Sqrt(gp_tirare(i) / PI) * Sin(inc), pa5.y - 2 * Sqrt(gp_tirare(i) / PI) * Cos(inc))
        pa3 = New G2dPunto(pa4.x - 2 * Sqrt(gp_tirare(i) / PI) * Sin(inc), pa4.y - 2 * Sqrt(gp_tirare(i) / PI) * Cos(inc))
        pa1 = New G2dPunto(pa6.x - 2 * Sqrt(gp_tirare(i) / PI) * Sin(inc), pa6.y - 2 * Sqrt(gp_tirare(i) / PI) * Cos(inc))
        pa2 = New G2dPunto(pa1.x - 2 * Sqrt(gp_tirare(i) / PI) * Sin(inc), pa1.y - 2 * Sqrt(gp_tirare(i) / PI) * Cos(inc))
        pe7 = New G2dPunto(xs - 3 * Sqrt(gp_tirare(i) / PI) * Sin(inc), ys - 3 * Sqrt(gp_tirare(i) / PI) * Cos(inc))
        ' dec1 is the half-width the bulb adds beyond the 2r tendon, e.g. tirdia = 0.4 and tirare =
        ' 0.01*PI give dec1 = 0.1. It is negative when tirdia < 2r. dec2 makes the bulb
        ' overhang pa5 by dec1.
        dec1 = 0.5 * (gp_tirdia(i) - 2 * Sqrt(gp_tirare(i) / PI))
        dec2 = dec1 + gp_tirsig(i)
        ' pr3 and pr6 sit at +tirdia/2 and −tirdia/2 across the axis beside pa4, and pr4 and pr5
        ' at the far end. pr1 and pr2 put the same half-width at the start of the free length.
        pr3 = New G2dPunto(pa4.x + dec1 * Sin(inc), pa4.y + dec1 * Cos(inc))
        pr4 = New G2dPunto(pr3.x + dec2 * Cos(inc), pr3.y - dec2 * Sin(inc))
        pr5 = New G2dPunto(pr4.x - gp_tirdia(i) * Sin(inc), pr4.y - gp_tirdia(i) * Cos(inc))
        pr6 = New G2dPunto(pr3.x - gp_tirdia(i) * Sin(inc), pr3.y - gp_tirdia(i) * Cos(inc))
        pr1 = New G2dPunto(pa6.x + dec1 * Sin(inc), pa6.y + dec1 * Cos(inc))
        pr2 = New G2dPunto(pa1.x - dec1 * Sin(inc), pa1.y - dec1 * Cos(inc))

        ' The two gray quadrilaterals fill the bands between each shaft edge and ±tirdia/2 along
        ' gp_tirlib: pa6–pr1–pr3–pa4 on one side and pa1–pa3–pr6–pr2 on the other.
        orpol = New G2dPoligono(4)
        orpol.Vertice(0) = pa6
        orpol.Vertice(1) = pr1
        orpol.Vertice(2) = pr3
        orpol.Vertice(3) = pa4
        dis.AggiungiPoligono(orpol, "", Color.Gray)
        orpol = New G2dPoligono(4)
        orpol.Vertice(0) = pa1
        orpol.Vertice(1) = pa3
        orpol.Vertice(2) = pr6
        orpol.Vertice(3) = pr2
        dis.AggiungiPoligono(orpol, "", Color.Gray)
        ' The black polygon traces the tirdia-wide end rectangle and then runs pa3, pe6, pa5, pa4.
        ' This cuts the shaft strip out of the rectangle as a notch open toward pa4.
        orpol = New G2dPoligono(8)
        orpol.Vertice(0) = pa4
        orpol.Vertice(1) = pr3
        orpol.Vertice(2) = pr4
        orpol.Vertice(3) = pr5
        orpol.Vertice(4) = pr6
        orpol.Vertice(5) = pa3
        orpol.Vertice(6) = pe6
        orpol.Vertice(7) = pa5
        dis.AggiungiPoligono(orpol, "", Color.Black)
        ' The outline in gp_tircol joins plate and shaft in one eleven-vertex loop. From p1 it
        ' goes out to p2, along the plate, out the +r edge to pa5, across to pe6, back along the
        ' −r edge and around the other half of the plate to pe7.
        orpol = New G2dPoligono(11)
        orpol.Vertice(0) = p1
        orpol.Vertice(1) = p2
        orpol.Vertice(2) = pa7
        orpol.Vertice(3) = pa6
        orpol.Vertice(4) = pa4
        orpol.Vertice(5) = pa5
        orpol.Vertice(6) = pe6
        orpol.Vertice(7) = pa3
        orpol.Vertice(8) = pa1
        orpol.Vertice(9) = pa2
        orpol.Vertice(10) = pe7
        dis.AggiungiPoligono(orpol, "", gp_tircol(i))
    End Sub
    Public Overrides ReadOnly Property PtRotAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PtTraAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PcNum As Integer
        Get
            ' The base point is the only handle, and PcVal ignores i.
            Return 1
        End Get
    End Property
    Default Public Overrides ReadOnly Property PcVal(i As Integer) As G2dPunto
        Get
            Return New G2dPunto(gp_xtir(m_ind), gp_ytir(m_ind))
        End Get
    End Property
    Public Overrides Function Clone() As CadElemento
        Return New BloccoTirante(m_ind)
    End Function
End Class

''' <summary>
''' Draws for entry m_ind a band of gp_ternel layers, each gp_terint high and gp_terlun wide, with
''' both side faces tilted by gp_terinc degrees. A gray segment marks each layer boundary below the
''' top.
''' </summary>
Public Class BloccoTerra
    Inherits CadElementoBloc
    ''' <summary>
    ''' Index into gp_xter, gp_yter and gp_punter. The other gp_ter* arrays are read through
    ''' gp_punter(m_ind).
    ''' </summary>
    Dim m_ind As Integer

    Public Sub New(ind As Integer)
        m_ind = ind
    End Sub
    Public Overrides Property Colore() As System.Drawing.Color
        Get
        End Get
        Set(value As System.Drawing.Color)
        End Set
    End Property
    Public Overrides ReadOnly Property InfoStringa As String
        Get
            Return String.Format("|tipo={0}|indice={1}|", "terrarinf", m_ind)
        End Get
    End Property
    Public Overrides Property Allineamento() As OmniaIS.G2d.Allineamento
        Get
        End Get
        Set(value As OmniaIS.G2d.Allineamento)
        End Set
    End Property
    Protected Overrides Sub BlcDisegna(dis As OmniaIS.ICadBlocco)
        Dim xs, ys, inc As Double
        Dim p1, p2, p3, p4 As G2dPunto

        Dim n, i As Integer
        Dim orpol As G2dPoligono

        xs = gp_xter(m_ind)
        ys = gp_yter(m_ind)
        i = gp_punter(m_ind)
        ' A positive gp_terinc shifts each level toward −x by gp_terint·Tan(inc) per layer. Front
        ' and back faces lean the same way, so the band is gp_terlun wide at every height.
        inc = gp_terinc(i) * PI / 180
        p1 = New G2dPunto(xs, ys)
        p2 = New G2dPunto(p1.x - gp_terint(i) * Tan(inc), p1.y + gp_terint(i))
        p3 = New G2dPunto(p2.x - gp_terlun(i), ys + gp_terint(i))
        p4 = New G2dPunto(xs - gp_terlun(i), ys)
        ' The polygon climbs the front face through levels 0 to ternel (indices 0 to ternel), then
        ' descends the back face from level ternel to 2. p3 at level 1 and p4 at level 0 follow,
        ' giving 2+2·ternel vertices.
        n = gp_ternel(i) * 2
        orpol = New G2dPoligono(2 + n)
        orpol.Vertice(0) = p1
        orpol.Vertice(1) = p2
        ' With one layer both loops are skipped and the polygon is just p1, p2, p3, p4.
        If gp_ternel(i) > 1 Then
            For j As Integer = 0 To gp_ternel(i) - 2
                orpol.Vertice(2 + j) = New G2dPunto(p1.x - (j + 2) * gp_terint(i) * Tan(inc), ys + (j + 2) * gp_terint(i))
            Next
            For j As Integer = gp_ternel(i) To 2 Step -1
                ' 1 + 2·ternel − j places back level j opposite front level j. For ternel 3, level
                ' 3 lands at index 4, level 2 at index 5, then p3 at 6 and p4 at 7.
                orpol.Vertice(1 + gp_ternel(i) * 2 - j) = New G2dPunto(p4.x - j * gp_terint(i) * Tan(inc), ys + j * gp_terint(i))
            Next
        End If
        orpol.Vertice(n) = p3
        orpol.Vertice(1 + n) = p4
        dis.AggiungiPoligono(orpol, "", gp_tercol(i))
        ' Vertex j and vertex 1+n−j are the front and back points of level j, so each segment
        ' crosses the band at levels 0 to ternel−1. For ternel 3 the pairs are 0–7, 1–6 and 2–5.
        ' The top level appears only as a polygon edge.
        For j As Integer = 0 To gp_ternel(i) - 1
            dis.AggiungiSegmento(orpol.Vertice(j), orpol.Vertice(1 + n - j), "", Color.DarkGray)
        Next
    End Sub

    Public Overrides ReadOnly Property PtRotAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PtTraAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PcNum As Integer
        Get
            Return 4
        End Get
    End Property
    ''' <summary>
    ''' There are four handles on the outer corners: 1 is the top front, 2 the top back and 3 the
    ''' bottom back p4. Index 0 and any other value give the base point. The top lies ternel·terint
    ''' above the base.
    ''' </summary>
    Default Public Overrides ReadOnly Property PcVal(i As Integer) As G2dPunto
        Get
            Dim inc As Double
            Dim ii As Integer = gp_punter(m_ind)
            inc = gp_terinc(ii) * PI / 180
            If i = 1 Then
                Return New G2dPunto(gp_xter(m_ind) - gp_ternel(ii) * gp_terint(ii) * Tan(inc), gp_yter(m_ind) + gp_ternel(ii) * gp_terint(ii))
            ElseIf i = 2 Then
                Return New G2dPunto(gp_xter(m_ind) - gp_terlun(ii) - gp_ternel(ii) * gp_terint(ii) * Tan(inc), gp_yter(m_ind) + gp_ternel(ii) * gp_terint(ii))
            ElseIf i = 3 Then
                Return New G2dPunto(gp_xter(m_ind) - gp_terlun(ii), gp_yter(m_ind))
            End If

            Return New G2dPunto(gp_xter(m_ind), gp_yter(m_ind))
        End Get
    End Property
    Public Overrides Function Clone() As CadElemento
        Return New BloccoTerra(m_ind)
    End Function

End Class

''' <summary>
''' Draws for entry m_ind a staircase of gp_grangr steps, each gp_grahgr high and gp_graxgr deep.
''' The stairs are built upright from the base point with a vertical back face, then turned by
''' gp_grainc degrees.
''' </summary>
Public Class BloccoGradone
    Inherits CadElementoBloc
    Dim m_ind As Integer

    Public Sub New(ind As Integer)
        m_ind = ind
    End Sub
    Public Overrides Property Colore() As System.Drawing.Color
        Get
        End Get
        Set(value As System.Drawing.Color)
        End Set
    End Property
    Public Overrides ReadOnly Property InfoStringa As String
        Get
            Return String.Format("|tipo={0}|indice={1}|", "gradonatura", m_ind)
        End Get
    End Property
    Public Overrides Property Allineamento() As OmniaIS.G2d.Allineamento
        Get
        End Get
        Set(value As OmniaIS.G2d.Allineamento)
        End Set
    End Property
    Protected Overrides Sub BlcDisegna(dis As OmniaIS.ICadBlocco)
        Dim xs, ys As Double
        Dim p1, p2, p3, p4 As G2dPunto

        Dim i As Integer
        Dim i2, ngr2 As Integer
        Dim orpol As G2dPoligono
        Dim tr As G2dTrasf

        xs = gp_xgra(m_ind)
        ys = gp_ygra(m_ind)
        i = gp_pungra(m_ind)
        ' ngr2 counts the two vertices each step after the first adds. With one step it is 0 and
        ' the polygon is the rectangle p1–p2–p3–p4.
        ngr2 = (gp_grangr(i) - 1) * 2
        ' For base (0,0), grangr 3, grahgr 1 and graxgr 2, the unturned vertices are p1 (0,0), p2
        ' (0,3), p3 (2,3), p4 (2,2), then (4,2), (4,1), (6,1) and (6,0), eight in all.
        p1 = New G2dPunto(xs, ys)
        p2 = New G2dPunto(p1.x, p1.y + gp_grahgr(i) * gp_grangr(i))
        p3 = New G2dPunto(p1.x + gp_graxgr(i), p2.y)
        p4 = New G2dPunto(p3.x, p1.y + gp_grahgr(i) * (gp_grangr(i) - 1))

        orpol = New G2dPoligono(4 + ngr2)
        orpol.Vertice(0) = p1
        orpol.Vertice(1) = p2
        orpol.Vertice(2) = p3
        orpol.Vertice(3) = p4

        If gp_grangr(i) > 1 Then
            i2 = gp_grangr(i)
            For j As Integer = 0 To ngr2 \ 2 - 1
                ' i2 counts down from grangr, so grangr − i2 is j+1 and the riser of step j+2
                ' lands at p1.x + graxgr·(j+2). Each pair drops one level, and the last pair
                ' reaches the base line.
                i2 = i2 - 1
                orpol.Vertice(3 + 2 * j + 1) = New G2dPunto(p4.x + gp_graxgr(i) * (gp_grangr(i) - i2), p1.y + gp_grahgr(i) * (gp_grangr(i) - 1 - j))
                orpol.Vertice(3 + 2 * j + 2) = New G2dPunto(p4.x + gp_graxgr(i) * (gp_grangr(i) - i2), p1.y + gp_grahgr(i) * (gp_grangr(i) - 2 - j))
            Next
        End If
        ' PcVal places its handles by rotating the unturned base end and top by this same angle
        ' about the base point, so this transform and PcVal must stay in agreement.
        tr = New G2dTrasf(gp_grainc(i) * PI / 180, p1.x, p1.y)
        orpol.Trasforma(tr)
        dis.AggiungiPoligono(orpol, "", gp_gracol(i))
    End Sub
    Public Overrides ReadOnly Property PtRotAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PtTraAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PcNum As Integer
        Get
            Return 3
        End Get
    End Property
    ''' <summary>
    ''' There are three handles: 1 is the far end of the base line, grangr·graxgr along the turned x
    ''' axis, and 2 is the top of the back face, grangr·grahgr along the turned y axis. In the
    ''' example above with angle 0 they are (6,0) and (0,3).
    ''' </summary>
    Default Public Overrides ReadOnly Property PcVal(i As Integer) As G2dPunto
        Get
            If i = 1 Then
                Dim inc As Double
                Dim ii As Integer = gp_pungra(m_ind)
                inc = gp_grainc(ii) * PI / 180
                Return New G2dPunto(gp_xgra(m_ind) + gp_grangr(ii) * gp_graxgr(ii) * Cos(inc), gp_ygra(m_ind) + gp_grangr(ii) * gp_graxgr(ii) * Sin(inc))
            ElseIf i = 2 Then
                Dim inc As Double
                Dim ii As Integer = gp_pungra(m_ind)
                inc = gp_grainc(ii) * PI / 180
                Return New G2dPunto(gp_xgra(m_ind) - gp_grangr(ii) * gp_grahgr(ii) * Sin(inc), gp_ygra(m_ind) + gp_grangr(ii) * gp_grahgr(ii) * Cos(inc))
            End If
            Return New G2dPunto(gp_xgra(m_ind), gp_ygra(m_ind))
        End Get
    End Property
    Public Overrides Function Clone() As CadElemento
        Return New BloccoGradone(m_ind)
    End Function
End Class

''' <summary>
''' Draws for entry m_ind a four-sided area. Its sides are an inner face rising gp_rinalt from the
''' base point, a base line gp_rinbas long, a far face leaning gp_riniva degrees from vertical, and
''' a top line from the inner face's top at gp_riniso degrees. The far face and the top line meet at
''' pd.
''' </summary>
Public Class BloccoRinterro
    Inherits CadElementoBloc
    Dim m_ind As Integer

    Public Sub New(ind As Integer)
        m_ind = ind
    End Sub
    Public Overrides Property Colore() As System.Drawing.Color
        Get
        End Get
        Set(value As System.Drawing.Color)
        End Set
    End Property
    Public Overrides ReadOnly Property InfoStringa As String
        Get
            Return String.Format("|tipo={0}|indice={1}|", "rinterro", m_ind)
        End Get
    End Property
    Public Overrides Property Allineamento() As OmniaIS.G2d.Allineamento
        Get
        End Get
        Set(value As OmniaIS.G2d.Allineamento)
        End Set
    End Property
    Protected Overrides Sub BlcDisegna(dis As OmniaIS.ICadBlocco)
        Dim xs, ys, fa, acos As Double
        Dim p1, p2, pd, pb As G2dPunto

        Dim i As Integer
        Dim orpol As G2dPoligono

        xs = gp_xrin(m_ind)
        ys = gp_yrin(m_ind)
        i = gp_punrin(m_ind)
        ' fa converts the degree angles of the type row to radians.
        fa = PI / 180
        p1 = New G2dPunto(xs, ys)
        ' p2 is the top of the inner face. A positive gp_rinimo leans it toward +x by rinalt·Tan.
        p2 = New G2dPunto(xs + gp_rinalt(i) * Tan(gp_rinimo(i) * fa), ys + gp_rinalt(i))
        ' Because sine is odd, both branches give y = p1.y − rinbas·Sin(riniba·fa). A positive
        ' gp_riniba puts the base end below p1 and a negative one puts it above.
        If gp_riniba(i) >= 0 Then
            pb = New G2dPunto(p1.x + gp_rinbas(i) * Cos(gp_riniba(i) * fa), p1.y - gp_rinbas(i) * Sin(gp_riniba(i) * fa))
        Else
            pb = New G2dPunto(p1.x + gp_rinbas(i) * Cos(gp_riniba(i) * fa), p1.y + gp_rinbas(i) * Sin(-gp_riniba(i) * fa))
        End If
        ' acos is the distance from pb along (−Sin(riniva), Cos(riniva)) to the line through p2
        ' that falls Tan(riniso) per unit of +x, solved from pb.y + a·Cos = p2.y − (pb.x − a·Sin −
        ' p2.x)·Tan. With all angles 0 it equals rinalt, and pd is (p1.x + rinbas, p1.y + rinalt).
        ' The denominator is zero when the two lines are parallel.
        acos = (p2.y - (pb.x - p2.x) * Tan(gp_riniso(i) * fa) - pb.y) / (Cos(gp_riniva(i) * fa) - Sin(gp_riniva(i) * fa) * Tan(gp_riniso(i) * fa))
        pd = New G2dPunto(pb.x - acos * Sin(gp_riniva(i) * fa), pb.y + acos * Cos(gp_riniva(i) * fa))

        orpol = New G2dPoligono(4)
        orpol.Vertice(0) = p1
        orpol.Vertice(1) = p2
        orpol.Vertice(2) = pd
        orpol.Vertice(3) = pb
        dis.AggiungiPoligono(orpol, "", gp_rincol(i))
    End Sub
    Public Overrides ReadOnly Property PtRotAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PtTraAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PcNum As Integer
        Get
            ' The base point p1 is the single handle, returned for any i.
            Return 1
        End Get
    End Property
    Default Public Overrides ReadOnly Property PcVal(i As Integer) As G2dPunto
        Get
            Return New G2dPunto(gp_xrin(m_ind), gp_yrin(m_ind))
        End Get
    End Property
    Public Overrides Function Clone() As CadElemento
        Return New BloccoRinterro(m_ind)
    End Function
End Class

''' <summary>
''' Draws for entry m_ind a rectangle gp_paldia wide, centered on the base point and hanging
''' gp_pallun below it. For example, paldia 0.6 and pallun 10 at (0,0) give corners (0.3,0),
''' (−0.3,0), (−0.3,−10) and (0.3,−10). The single handle is the top center.
''' </summary>
Public Class BloccoPalificata
    Inherits CadElementoBloc
    Dim m_ind As Integer

    Public Sub New(ind As Integer)
        m_ind = ind
    End Sub
    Public Overrides Property Colore() As System.Drawing.Color
        Get
        End Get
        Set(value As System.Drawing.Color)
        End Set
    End Property
    Public Overrides ReadOnly Property InfoStringa As String
        Get
            Return String.Format("|tipo={0}|indice={1}|", "palificata", m_ind)
        End Get
    End Property
    Public Overrides Property Allineamento() As OmniaIS.G2d.Allineamento
        Get
        End Get
        Set(value As OmniaIS.G2d.Allineamento)
        End Set
    End Property
    Protected Overrides Sub BlcDisegna(dis As OmniaIS.ICadBlocco)
        Dim xs, ys As Double
        Dim p1, p2, p3, p4 As G2dPunto

        Dim i As Integer
        Dim orpol As G2dPoligono

        xs = gp_xpal(m_ind)
        ys = gp_ypal(m_ind)
        i = gp_punpal(m_ind)

        p1 = New G2dPunto(xs + 0.5 * gp_paldia(i), ys)
        p2 = New G2dPunto(xs - 0.5 * gp_paldia(i), ys)
        p3 = New G2dPunto(p2.x, ys - gp_pallun(i))
        p4 = New G2dPunto(p1.x, p3.y)

        orpol = New G2dPoligono(4)
        orpol.Vertice(0) = p1
        orpol.Vertice(1) = p2
        orpol.Vertice(2) = p3
        orpol.Vertice(3) = p4
        dis.AggiungiPoligono(orpol, "", gp_palcol(i))
    End Sub
    Public Overrides ReadOnly Property PtRotAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PtTraAttivo As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PcNum As Integer
        Get
            Return 1
        End Get
    End Property
    Default Public Overrides ReadOnly Property PcVal(i As Integer) As G2dPunto
        Get
            Return New G2dPunto(gp_xpal(m_ind), gp_ypal(m_ind))
        End Get
    End Property
    Public Overrides Function Clone() As CadElemento
        Return New BloccoPalificata(m_ind)
    End Function
End Class

#End Region
